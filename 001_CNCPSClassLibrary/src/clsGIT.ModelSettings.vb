' Holds the run settings and constants that the partial clsGIT class reads, exposed as properties
' over private backing fields and bounds declared elsewhere in the class. Every Single property
' follows one pattern: the setter compares the value with its own _MIN and _MAX pair, stores it
' only when it is inside those bounds, and otherwise appends a description to the shared BadInputs
' string. A rejected value leaves the field unchanged. Callers can therefore assign all inputs
' first and then inspect BadInputs to see which were refused. Boolean, String and component-object
' properties are stored without any range check.
Imports System.Math

Partial Public Class clsGIT
    ' This code stores all the user inputs for running the CNCPS GIT model

#Region "Properties"

#Region "CONSTANTS"
    ''' <summary>
    ''' Bounds are inclusive, because a value exactly equal to ME_LactDairy_Constant_MIN or _MAX
    ''' fails both strict comparisons and reaches Case Else. A rejected value is not clamped, so the
    ''' getter keeps returning whatever was stored before. That is the field's initial value if no
    ''' valid assignment has happened yet.
    ''' </summary>
    Public Property ME_LactDairy_Constant() As Single
        Get
            Return _ME_LactDairy_Constant
        End Get
        Set(ByVal value As Single)
            ' The branches are tried in order, so the below-minimum test is checked first. With a
            ' hypothetical minimum of 2 and an assigned value of 1, BadInputs gains
            ' "ME_LactDairy_Constant = 1 (Minimum Value = 2), " and _ME_LactDairy_Constant is left
            ' as it was.
            Select Case value
                Case Is < ME_LactDairy_Constant_MIN
                    BadInputs &= "ME_LactDairy_Constant = " & value & _
                                 " (Minimum Value = " & ME_LactDairy_Constant_MIN & "), "
                Case Is > ME_LactDairy_Constant_MAX
                    BadInputs &= "ME_LactDairy_Constant = " & value & _
                                 " (Maximum Value = " & ME_LactDairy_Constant_MAX & "), "
                ' Case Else also receives NaN, because every comparison with NaN is false. A NaN
                ' therefore passes both tests and is stored.
                Case Else
                    _ME_LactDairy_Constant = value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Uses the same reject-and-report rule as ME_LactDairy_Constant, but against its own
    ''' ME_LactNonDairy_Constant_MIN/_MAX pair, so the two constants can be limited differently.
    ''' </summary>
    Public Property ME_LactNonDairy_Constant() As Single
        Get
            Return _ME_LactNonDairy_Constant
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < ME_LactNonDairy_Constant_MIN
                    ' The name in each message is a literal string, not taken from the property.
                    ' It must be edited by hand if the property is renamed, or BadInputs will
                    ' report the old name.
                    BadInputs &= "ME_LactNonDairy_Constant = " & value & _
                                 " (Minimum Value = " & ME_LactNonDairy_Constant_MIN & "), "
                Case Is > ME_LactNonDairy_Constant_MAX
                    BadInputs &= "ME_LactNonDairy_Constant = " & value & _
                                 " (Maximum Value = " & ME_LactNonDairy_Constant_MAX & "), "
                Case Else
                    _ME_LactNonDairy_Constant = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Like every validating setter here, this one only appends to BadInputs and never clears it.
    ''' Assigning the same out-of-range value twice therefore records two entries. Resetting the
    ''' list between runs has to happen wherever BadInputs is managed.
    ''' </summary>
    Public Property NE_Lact_Constant() As Single
        Get
            Return _NE_Lact_Constant
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < NE_Lact_Constant_MIN
                    BadInputs &= "NE_Lact_Constant = " & value & _
                                 " (Minimum Value = " & NE_Lact_Constant_MIN & "), "
                Case Is > NE_Lact_Constant_MAX
                    BadInputs &= "NE_Lact_Constant = " & value & _
                                 " (Maximum Value = " & NE_Lact_Constant_MAX & "), "
                ' Reached only when NE_Lact_Constant_MIN <= value <= NE_Lact_Constant_MAX.
                Case Else
                    _NE_Lact_Constant = value
            End Select
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Plain flag with no validation. Both True and False are accepted and nothing is written to
    ''' BadInputs.
    ''' </summary>
    Public Property IsDairyBreed() As Boolean
        Get
            Return _IsDairyBreed
        End Get
        Set(ByVal value As Boolean)
            _IsDairyBreed = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored _Ration instance itself, so callers reading it get the object held here.
    ''' </summary>
    Public Property Ration() As clsRation
        Get
            Return _Ration
        End Get
        Set(ByVal value As clsRation)
            ' The setter does not keep the caller's object. It stores a new clsRation created from
            ' value, so the getter returns a different instance from the one assigned. What
            ' carries over from value is decided by that constructor.
            _Ration = New clsRation(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike Ration, Rumen keeps the reference it is given. The caller and this object then share
    ''' one clsRumen instance, and changes made through either are seen by both.
    ''' </summary>
    Public Property Rumen() As clsRumen
        Get
            Return _Rumen
        End Get
        Set(ByVal value As clsRumen)
            _Rumen = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the given clsLowerTract reference directly, with no copy and no check. It is shared
    ''' with the caller in the same way as Rumen.
    ''' </summary>
    Public Property LowerTract() As clsLowerTract
        Get
            Return _LowerTract
        End Get
        Set(ByVal value As clsLowerTract)
            _LowerTract = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the given clsFecal reference directly, shared with the caller, with no validation and
    ''' no BadInputs entry.
    ''' </summary>
    Public Property Fecal() As clsFecal
        Get
            Return _Fecal
        End Get
        Set(ByVal value As clsFecal)
            _Fecal = value
        End Set
    End Property

    ''' <summary>
    ''' Unvalidated switch; whichever value is assigned is kept as is.
    ''' </summary>
    Public Property UseVersion5PeptideModel() As Boolean
        Get
            Return _UseVersion5PeptideModel
        End Get
        Set(ByVal value As Boolean)
            _UseVersion5PeptideModel = value
        End Set
    End Property

    ''' <summary>
    ''' Unvalidated switch, stored directly like UseVersion5PeptideModel.
    ''' </summary>
    Public Property Use_Pitt_CHO_B3_kd_Adj() As Boolean
        Get
            Return _Use_Pitt_CHO_B3_kd_Adj
        End Get
        Set(ByVal value As Boolean)
            _Use_Pitt_CHO_B3_kd_Adj = value
        End Set
    End Property

    ''' <summary>
    ''' FBW follows the same range rule as the constants, bounded by FBW_MIN and FBW_MAX.
    ''' </summary>
    Public Property FBW() As Single
        Get
            Return _FBW
        End Get
        Set(ByVal value As Single)
            ' Worked case: if FBW_MAX were 800 and value were 900, the first test fails and the
            ' second matches. BadInputs then gains "FBW = 900 (Maximum Value = 800), " and _FBW
            ' keeps its previous value.
            Select Case value
                Case Is < FBW_MIN
                    BadInputs &= "FBW = " & value & _
                                 " (Minimum Value = " & FBW_MIN & "), "
                Case Is > FBW_MAX
                    BadInputs &= "FBW = " & value & _
                                 " (Maximum Value = " & FBW_MAX & "), "
                Case Else
                    _FBW = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Any string, including Nothing, is stored as given. There is no check against a set of
    ''' allowed values and no BadInputs entry, so an unrecognised choice only shows up where the
    ''' value is read.
    ''' </summary>
    Public Property PsgRateEquation() As String
        Get
            Return _PsgRateEquation
        End Get
        Set(ByVal value As String)
            _PsgRateEquation = value
        End Set
    End Property

    ''' <summary>
    ''' Stored without checks, the same as PsgRateEquation.
    ''' </summary>
    Public Property Additive() As String
        Get
            Return _Additive
        End Get
        Set(ByVal value As String)
            _Additive = value
        End Set
    End Property

    ''' <summary>
    ''' kmFC and kmNFC are each checked only against their own bounds. Nothing here relates one to
    ''' the other.
    ''' </summary>
    Public Property kmFC() As Single
        Get
            Return _kmFC
        End Get
        Set(ByVal value As Single)
            ' Each failed check adds exactly one entry ending in ", ", so the accumulated
            ' BadInputs text reads as a comma-separated list with a trailing separator.
            Select Case value
                Case Is < kmFC_MIN
                    BadInputs &= "kmFC = " & value & _
                                 " (Minimum Value = " & kmFC_MIN & "), "
                Case Is > kmFC_MAX
                    BadInputs &= "kmFC = " & value & _
                                 " (Maximum Value = " & kmFC_MAX & "), "
                Case Else
                    _kmFC = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated independently of kmFC, with its own kmNFC_MIN/_MAX pair.
    ''' </summary>
    Public Property kmNFC() As Single
        Get
            Return _kmNFC
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < kmNFC_MIN
                    BadInputs &= "kmNFC = " & value & _
                                 " (Minimum Value = " & kmNFC_MIN & "), "
                Case Is > kmNFC_MAX
                    BadInputs &= "kmNFC = " & value & _
                                 " (Maximum Value = " & kmNFC_MAX & "), "
                Case Else
                    _kmNFC = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' YldFC_Default and YldNFC_Default are bounded separately. Assigning one never changes or
    ''' rechecks the other.
    ''' </summary>
    Public Property YldFC_Default() As Single
        Get
            Return _YldFC_Default
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < YldFC_Default_MIN
                    BadInputs &= "YldFC_Default = " & value & _
                                 " (Minimum Value = " & YldFC_Default_MIN & "), "
                Case Is > YldFC_Default_MAX
                    BadInputs &= "YldFC_Default = " & value & _
                                 " (Maximum Value = " & YldFC_Default_MAX & "), "
                Case Else
                    _YldFC_Default = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same reject-and-report rule against YldNFC_Default_MIN and YldNFC_Default_MAX.
    ''' </summary>
    Public Property YldNFC_Default() As Single
        Get
            Return _YldNFC_Default
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < YldNFC_Default_MIN
                    BadInputs &= "YldNFC_Default = " & value & _
                                 " (Minimum Value = " & YldNFC_Default_MIN & "), "
                Case Is > YldNFC_Default_MAX
                    BadInputs &= "YldNFC_Default = " & value & _
                                 " (Maximum Value = " & YldNFC_Default_MAX & "), "
                Case Else
                    _YldNFC_Default = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Free-form string stored without validation, so any text including Nothing is accepted.
    ''' </summary>
    Public Property PrtB3kd() As String
        Get
            Return _PrtB3kd
        End Get
        Set(ByVal value As String)
            _PrtB3kd = value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against N_Feed_Constant_MIN/_MAX. Out-of-range values are reported in
    ''' BadInputs and discarded.
    ''' </summary>
    Public Property N_Feed_Constant() As Single
        Get
            Return _N_Feed_Constant
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < N_Feed_Constant_MIN
                    BadInputs &= "N_Feed_Constant = " & value & _
                                 " (Minimum Value = " & N_Feed_Constant_MIN & "), "
                Case Is > N_Feed_Constant_MAX
                    BadInputs &= "N_Feed_Constant = " & value & _
                                 " (Maximum Value = " & N_Feed_Constant_MAX & "), "
                Case Else
                    _N_Feed_Constant = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Range-checked the same way against its own N_Micro_Constant bounds, independent of
    ''' N_Feed_Constant.
    ''' </summary>
    Public Property N_Micro_Constant() As Single
        Get
            Return _N_Micro_Constant
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < N_Micro_Constant_MIN
                    BadInputs &= "N_Micro_Constant = " & value & _
                                 " (Minimum Value = " & N_Micro_Constant_MIN & "), "
                Case Is > N_Micro_Constant_MAX
                    BadInputs &= "N_Micro_Constant = " & value & _
                                 " (Maximum Value = " & N_Micro_Constant_MAX & "), "
                Case Else
                    _N_Micro_Constant = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' FC_Micro_CP and NFC_Micro_CP use separate bounds. There is no cross-check between the two.
    ''' </summary>
    Public Property FC_Micro_CP() As Single
        Get
            Return _FC_Micro_CP
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < FC_Micro_CP_MIN
                    BadInputs &= "FC_Micro_CP = " & value & _
                                 " (Minimum Value = " & FC_Micro_CP_MIN & "), "
                Case Is > FC_Micro_CP_MAX
                    BadInputs &= "FC_Micro_CP = " & value & _
                                 " (Maximum Value = " & FC_Micro_CP_MAX & "), "
                Case Else
                    _FC_Micro_CP = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same pattern; a rejected value leaves _NFC_Micro_CP at its earlier value.
    ''' </summary>
    Public Property NFC_Micro_CP() As Single
        Get
            Return _NFC_Micro_CP
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < NFC_Micro_CP_MIN
                    BadInputs &= "NFC_Micro_CP = " & value & _
                                 " (Minimum Value = " & NFC_Micro_CP_MIN & "), "
                Case Is > NFC_Micro_CP_MAX
                    BadInputs &= "NFC_Micro_CP = " & value & _
                                 " (Maximum Value = " & NFC_Micro_CP_MAX & "), "
                Case Else
                    _NFC_Micro_CP = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Each of the eight Denovo_ properties is validated on its own. No check ties the FtCHO and
    ''' RumenFA values of a chain length together, or requires the group to sum to any total.
    ''' </summary>
    Public Property Denovo_C16_0_FtCHO() As Single
        Get
            Return _Denovo_C16_0_FtCHO
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Denovo_C16_0_FtCHO_MIN
                    BadInputs &= "Denovo_C16_0_FtCHO = " & value & _
                                 " (Minimum Value = " & Denovo_C16_0_FtCHO_MIN & "), "
                Case Is > Denovo_C16_0_FtCHO_MAX
                    BadInputs &= "Denovo_C16_0_FtCHO = " & value & _
                                 " (Maximum Value = " & Denovo_C16_0_FtCHO_MAX & "), "
                Case Else
                    _Denovo_C16_0_FtCHO = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Bounded by Denovo_C16_0_RumenFA_MIN/_MAX; values outside are listed in BadInputs rather than
    ''' stored.
    ''' </summary>
    Public Property Denovo_C16_0_RumenFA() As Single
        Get
            Return _Denovo_C16_0_RumenFA
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Denovo_C16_0_RumenFA_MIN
                    BadInputs &= "Denovo_C16_0_RumenFA = " & value & _
                                 " (Minimum Value = " & Denovo_C16_0_RumenFA_MIN & "), "
                Case Is > Denovo_C16_0_RumenFA_MAX
                    BadInputs &= "Denovo_C16_0_RumenFA = " & value & _
                                 " (Maximum Value = " & Denovo_C16_0_RumenFA_MAX & "), "
                Case Else
                    _Denovo_C16_0_RumenFA = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range rule, applied to the C16_1 FtCHO value.
    ''' </summary>
    Public Property Denovo_C16_1_FtCHO() As Single
        Get
            Return _Denovo_C16_1_FtCHO
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Denovo_C16_1_FtCHO_MIN
                    BadInputs &= "Denovo_C16_1_FtCHO = " & value & _
                                 " (Minimum Value = " & Denovo_C16_1_FtCHO_MIN & "), "
                Case Is > Denovo_C16_1_FtCHO_MAX
                    BadInputs &= "Denovo_C16_1_FtCHO = " & value & _
                                 " (Maximum Value = " & Denovo_C16_1_FtCHO_MAX & "), "
                Case Else
                    _Denovo_C16_1_FtCHO = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range rule, applied to the C16_1 RumenFA value.
    ''' </summary>
    Public Property Denovo_C16_1_RumenFA() As Single
        Get
            Return _Denovo_C16_1_RumenFA
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Denovo_C16_1_RumenFA_MIN
                    BadInputs &= "Denovo_C16_1_RumenFA = " & value & _
                                 " (Minimum Value = " & Denovo_C16_1_RumenFA_MIN & "), "
                Case Is > Denovo_C16_1_RumenFA_MAX
                    BadInputs &= "Denovo_C16_1_RumenFA = " & value & _
                                 " (Maximum Value = " & Denovo_C16_1_RumenFA_MAX & "), "
                Case Else
                    _Denovo_C16_1_RumenFA = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range rule with its own Denovo_C18_0_FtCHO bounds.
    ''' </summary>
    Public Property Denovo_C18_0_FtCHO() As Single
        Get
            Return _Denovo_C18_0_FtCHO
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Denovo_C18_0_FtCHO_MIN
                    BadInputs &= "Denovo_C18_0_FtCHO = " & value & _
                                 " (Minimum Value = " & Denovo_C18_0_FtCHO_MIN & "), "
                Case Is > Denovo_C18_0_FtCHO_MAX
                    BadInputs &= "Denovo_C18_0_FtCHO = " & value & _
                                 " (Maximum Value = " & Denovo_C18_0_FtCHO_MAX & "), "
                Case Else
                    _Denovo_C18_0_FtCHO = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range rule with its own Denovo_C18_0_RumenFA bounds.
    ''' </summary>
    Public Property Denovo_C18_0_RumenFA() As Single
        Get
            Return _Denovo_C18_0_RumenFA
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Denovo_C18_0_RumenFA_MIN
                    BadInputs &= "Denovo_C18_0_RumenFA = " & value & _
                                 " (Minimum Value = " & Denovo_C18_0_RumenFA_MIN & "), "
                Case Is > Denovo_C18_0_RumenFA_MAX
                    BadInputs &= "Denovo_C18_0_RumenFA = " & value & _
                                 " (Maximum Value = " & Denovo_C18_0_RumenFA_MAX & "), "
                Case Else
                    _Denovo_C18_0_RumenFA = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range rule with its own Denovo_Other_FtCHO bounds.
    ''' </summary>
    Public Property Denovo_Other_FtCHO() As Single
        Get
            Return _Denovo_Other_FtCHO
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Denovo_Other_FtCHO_MIN
                    BadInputs &= "Denovo_Other_FtCHO = " & value & _
                                 " (Minimum Value = " & Denovo_Other_FtCHO_MIN & "), "
                Case Is > Denovo_Other_FtCHO_MAX
                    BadInputs &= "Denovo_Other_FtCHO = " & value & _
                                 " (Maximum Value = " & Denovo_Other_FtCHO_MAX & "), "
                Case Else
                    _Denovo_Other_FtCHO = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Last of the Denovo_ group; it follows the same store-or-report rule.
    ''' </summary>
    Public Property Denovo_Other_RumenFA() As Single
        Get
            Return _Denovo_Other_RumenFA
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Denovo_Other_RumenFA_MIN
                    BadInputs &= "Denovo_Other_RumenFA = " & value & _
                                 " (Minimum Value = " & Denovo_Other_RumenFA_MIN & "), "
                Case Is > Denovo_Other_RumenFA_MAX
                    BadInputs &= "Denovo_Other_RumenFA = " & value & _
                                 " (Maximum Value = " & Denovo_Other_RumenFA_MAX & "), "
                Case Else
                    _Denovo_Other_RumenFA = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The ten Kb properties come as A/B pairs, and each member of a pair is checked only against
    ''' its own bounds. Assigning Kb161_A never rechecks Kb161_B, so a pair is accepted member by
    ''' member.
    ''' </summary>
    Public Property Kb161_A() As Single
        Get
            Return _Kb161_A
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb161_A_MIN
                    BadInputs &= "Kb161_A = " & value & _
                                 " (Minimum Value = " & Kb161_A_MIN & "), "
                Case Is > Kb161_A_MAX
                    BadInputs &= "Kb161_A = " & value & _
                                 " (Maximum Value = " & Kb161_A_MAX & "), "
                Case Else
                    _Kb161_A = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same rule with Kb161_B_MIN/_MAX; a rejection leaves _Kb161_B unchanged.
    ''' </summary>
    Public Property Kb161_B() As Single
        Get
            Return _Kb161_B
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb161_B_MIN
                    BadInputs &= "Kb161_B = " & value & _
                                 " (Minimum Value = " & Kb161_B_MIN & "), "
                Case Is > Kb161_B_MAX
                    BadInputs &= "Kb161_B = " & value & _
                                 " (Maximum Value = " & Kb161_B_MAX & "), "
                Case Else
                    _Kb161_B = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' First of the trans pair, validated independently of the cis pair that follows.
    ''' </summary>
    Public Property Kb181_Trans_A() As Single
        Get
            Return _Kb181_Trans_A
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb181_Trans_A_MIN
                    BadInputs &= "Kb181_Trans_A = " & value & _
                                 " (Minimum Value = " & Kb181_Trans_A_MIN & "), "
                Case Is > Kb181_Trans_A_MAX
                    BadInputs &= "Kb181_Trans_A = " & value & _
                                 " (Maximum Value = " & Kb181_Trans_A_MAX & "), "
                Case Else
                    _Kb181_Trans_A = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same store-or-report rule against Kb181_Trans_B bounds.
    ''' </summary>
    Public Property Kb181_Trans_B() As Single
        Get
            Return _Kb181_Trans_B
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb181_Trans_B_MIN
                    BadInputs &= "Kb181_Trans_B = " & value & _
                                 " (Minimum Value = " & Kb181_Trans_B_MIN & "), "
                Case Is > Kb181_Trans_B_MAX
                    BadInputs &= "Kb181_Trans_B = " & value & _
                                 " (Maximum Value = " & Kb181_Trans_B_MAX & "), "
                Case Else
                    _Kb181_Trans_B = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' First of the cis pair, with bounds separate from the trans pair's.
    ''' </summary>
    Public Property Kb181_Cis_A() As Single
        Get
            Return _Kb181_Cis_A
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb181_Cis_A_MIN
                    BadInputs &= "Kb181_Cis_A = " & value & _
                                 " (Minimum Value = " & Kb181_Cis_A_MIN & "), "
                Case Is > Kb181_Cis_A_MAX
                    BadInputs &= "Kb181_Cis_A = " & value & _
                                 " (Maximum Value = " & Kb181_Cis_A_MAX & "), "
                Case Else
                    _Kb181_Cis_A = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same store-or-report rule against Kb181_Cis_B bounds.
    ''' </summary>
    Public Property Kb181_Cis_B() As Single
        Get
            Return _Kb181_Cis_B
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb181_Cis_B_MIN
                    BadInputs &= "Kb181_Cis_B = " & value & _
                                 " (Minimum Value = " & Kb181_Cis_B_MIN & "), "
                Case Is > Kb181_Cis_B_MAX
                    BadInputs &= "Kb181_Cis_B = " & value & _
                                 " (Maximum Value = " & Kb181_Cis_B_MAX & "), "
                Case Else
                    _Kb181_Cis_B = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same rule against Kb182_A bounds.
    ''' </summary>
    Public Property Kb182_A() As Single
        Get
            Return _Kb182_A
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb182_A_MIN
                    BadInputs &= "Kb182_A = " & value & _
                                 " (Minimum Value = " & Kb182_A_MIN & "), "
                Case Is > Kb182_A_MAX
                    BadInputs &= "Kb182_A = " & value & _
                                 " (Maximum Value = " & Kb182_A_MAX & "), "
                Case Else
                    _Kb182_A = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same rule against Kb182_B bounds.
    ''' </summary>
    Public Property Kb182_B() As Single
        Get
            Return _Kb182_B
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb182_B_MIN
                    BadInputs &= "Kb182_B = " & value & _
                                 " (Minimum Value = " & Kb182_B_MIN & "), "
                Case Is > Kb182_B_MAX
                    BadInputs &= "Kb182_B = " & value & _
                                 " (Maximum Value = " & Kb182_B_MAX & "), "
                Case Else
                    _Kb182_B = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same rule against Kb183_A bounds.
    ''' </summary>
    Public Property Kb183_A() As Single
        Get
            Return _Kb183_A
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb183_A_MIN
                    BadInputs &= "Kb183_A = " & value & _
                                 " (Minimum Value = " & Kb183_A_MIN & "), "
                Case Is > Kb183_A_MAX
                    BadInputs &= "Kb183_A = " & value & _
                                 " (Maximum Value = " & Kb183_A_MAX & "), "
                Case Else
                    _Kb183_A = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Last validated property. As with every setter above, a value equal to a bound is accepted,
    ''' and one beyond a bound adds a single BadInputs entry while keeping the old value.
    ''' </summary>
    Public Property Kb183_B() As Single
        Get
            Return _Kb183_B
        End Get
        Set(ByVal value As Single)
            Select Case value
                Case Is < Kb183_B_MIN
                    BadInputs &= "Kb183_B = " & value & _
                                 " (Minimum Value = " & Kb183_B_MIN & "), "
                Case Is > Kb183_B_MAX
                    BadInputs &= "Kb183_B = " & value & _
                                 " (Maximum Value = " & Kb183_B_MAX & "), "
                Case Else
                    _Kb183_B = value
            End Select
        End Set
    End Property

#End Region

End Class
