''' <summary>
''' Computes the daily energy, protein, amino acid, mineral and vitamin needs of the pregnant
''' uterus, along with its daily gain and weight, from calf birth weight, body weight and days
''' pregnant. Inputs arrive through New or Update. Their range-checked setters collect every
''' rejected value into BadInputs, and then one ApplicationException lists them all. Evaluate must
''' be called next: it runs both the Bell and the BeefNRC equation sets, copies one into the
''' unsuffixed results according to IsDairyBreed, and derives amino acids, minerals and vitamins
''' from that choice. Results are read back through read-only properties, which hold zero until
''' Evaluate runs, while Compute_CW reproduces the weight equations without touching instance state.
''' </summary>
Public Class clsUterus
    Private _IsDairyBreed As Boolean
    Private _CBW As Single
    Private _FBW As Single
    Private _DaysPreg As Integer
    Private _Bell_NE_to_ME As Single
    Private _Bell_NP_to_MP As Single
    Private _BeefNRC_NE_to_ME As Single
    Private _BeefNRC_NP_to_MP As Single
    ''' <summary>
    ''' Eleven slots (indices 0 to 10), one factor per amino acid. Each instance owns its own
    ''' arrays, and the copy constructor copies element values into them rather than sharing the
    ''' source's arrays.
    ''' </summary>
    Private _AA_Tissue(10) As Single
    ''' <summary>
    ''' Evaluate divides by these per amino acid. A zero entry yields a zero absorbed requirement
    ''' instead of a division by zero.
    ''' </summary>
    Private _AA_Preg_Eff(10) As Single
    ''' <summary>
    ''' Bell-equation results. They are filled on every Evaluate regardless of breed, so callers can
    ''' read both equation sets side by side.
    ''' </summary>
    Private _NE_Req_Bell As Single
    Private _MEng_Req_Bell As Single
    Private _NP_Req_Bell As Single
    Private _MP_Req_Bell As Single
    Private _ADG_Bell As Single
    Private _CW_Bell As Single
    ''' <summary>
    ''' BeefNRC-equation results, also filled on every Evaluate regardless of breed.
    ''' </summary>
    Private _NE_Req_BeefNRC As Single
    Private _MEng_Req_BeefNRC As Single
    Private _NP_Req_BeefNRC As Single
    Private _MP_Req_BeefNRC As Single
    Private _ADG_BeefNRC As Single
    Private _CW_BeefNRC As Single
    ''' <summary>
    ''' The selected set, a copy of either the Bell or the BeefNRC values chosen by IsDairyBreed in
    ''' Evaluate. The amino acid requirements are scaled from _NP_Req.
    ''' </summary>
    Private _NE_Req As Single
    Private _MEng_Req As Single
    Private _NP_Req As Single
    Private _MP_Req As Single
    Private _ADG As Single
    Private _CW As Single
    ''' <summary>
    ''' Per-amino-acid outputs. Evaluate writes indices 0 to 9 only, so index 10 stays at its
    ''' default of zero.
    ''' </summary>
    Private _NET_AA_Req(10) As Single
    Private _ABS_AA_Req(10) As Single
    ''' <summary>
    ''' Results of the breed-specific mineral and vitamin branch in Evaluate. Depending on breed and
    ''' day, several of them are fixed constants or zero.
    ''' </summary>
    Private _Ca_Req As Single
    Private _P_Req As Single
    Private _Mg_Req As Single
    Private _K_Req As Single
    Private _S_Req As Single
    Private _Na_Req As Single
    Private _Cl_Req As Single
    Private _Fe_Req As Single
    Private _Zn_Req As Single
    Private _Cu_Req As Single
    Private _Mn_Req As Single
    Private _Se_Req As Single
    Private _Co_Req As Single
    Private _I_Req As Single
    Private _VitA_Req As Single
    Private _VitD_Req As Single
    Private _VitE_Req As Single
    ''' <summary>
    ''' NASEM requirements. They can be nonzero only for dairy breeds from day 190 on, and they
    ''' scale with FBW.
    ''' </summary>
    Private _Ca_Req_NASEM As Single
    Private _P_Req_NASEM As Single
    Private _Mg_Req_NASEM As Single
    Private _K_Req_NASEM As Single
    Private _S_Req_NASEM As Single
    Private _Na_Req_NASEM As Single
    Private _Cl_Req_NASEM As Single
    Private _Fe_Req_NASEM As Single
    Private _Zn_Req_NASEM As Single
    Private _Cu_Req_NASEM As Single
    Private _Mn_Req_NASEM As Single
    Private _Se_Req_NASEM As Single
    Private _Co_Req_NASEM As Single
    Private _I_Req_NASEM As Single
    Private _VitA_Req_NASEM As Single
    Private _VitD_Req_NASEM As Single
    Private _VitE_Req_NASEM As Single
    ''' <summary>
    ''' Holds one message per rejected input, each ending in ", ". New and Update clear it on entry
    ''' and turn a non-empty result into an exception.
    ''' </summary>
    Private BadInputs As String = ""

    'Boundaries
    Private CBW_MIN As Single = 0
    ''' <summary>
    ''' Range limits for the checked setters. A value below MIN or above MAX is refused: the field
    ''' keeps its prior value and a message is appended to BadInputs. Both limits are inclusive, so
    ''' zero is accepted. NaN fails both comparisons and is therefore stored.
    ''' </summary>
    Private CBW_MAX As Single = 10000000
    Private FBW_MIN As Single = 0
    Private FBW_MAX As Single = 10000000
    Private DaysPreg_MIN As Single = 0
    Private DaysPreg_MAX As Single = 10000000
    Private Bell_NE_to_ME_MIN As Single = 0
    Private Bell_NE_to_ME_MAX As Single = 10000000
    Private Bell_NP_to_MP_MIN As Single = 0
    Private Bell_NP_to_MP_MAX As Single = 10000000
    Private BeefNRC_NE_to_ME_MIN As Single = 0
    Private BeefNRC_NE_to_ME_MAX As Single = 10000000
    Private BeefNRC_NP_to_MP_MIN As Single = 0
    Private BeefNRC_NP_to_MP_MAX As Single = 10000000
    Private AA_Tissue_MIN As Single = 0
    Private AA_Tissue_MAX As Single = 10000000
    Private AA_Preg_Eff_MIN As Single = 0
    Private AA_Preg_Eff_MAX As Single = 10000000

    ''' <summary>
    ''' Not range-checked. It picks the equation set and the mineral branch in Evaluate.
    ''' </summary>
    Public Property IsDairyBreed() As Boolean
        Get
            Return _IsDairyBreed
        End Get
        Set(ByVal Value As Boolean)
            _IsDairyBreed = Value
        End Set
    End Property

    'Put parameters
    Public Property CBW() As Single
        Get
            Return _CBW
        End Get
        Set(ByVal Value As Single)
            ' An out-of-range value is only logged here, never thrown. The exception comes from
            ' New or Update after all inputs are checked, and both clear BadInputs first. A value
            ' assigned directly outside them therefore just leaves the old value in place without
            ' raising anything.
            Select Case Value
                Case Is < CBW_MIN
                    BadInputs &= "CBW = " & Value & " (Minimum Value = " & CBW_MIN & "), "
                Case Is > CBW_MAX
                    BadInputs &= "CBW = " & Value & " (Maximum Value = " & CBW_MAX & "), "
                Case Else
                    _CBW = Value
            End Select
        End Set
    End Property

    Public Property FBW() As Single
        Get
            Return _FBW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FBW_MIN
                    BadInputs &= "FBW = " & Value & " (Minimum Value = " & FBW_MIN & "), "
                Case Is > FBW_MAX
                    BadInputs &= "FBW = " & Value & " (Maximum Value = " & FBW_MAX & "), "
                Case Else
                    _FBW = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Checked against the Single limits above. The stored day count drives every threshold in
    ''' Evaluate (0, 100, 190 and 225).
    ''' </summary>
    Public Property DaysPreg() As Integer
        Get
            Return _DaysPreg
        End Get
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is < DaysPreg_MIN
                    BadInputs &= "DaysPreg = " & Value & " (Minimum Value = " & DaysPreg_MIN & "), "
                Case Is > DaysPreg_MAX
                    BadInputs &= "DaysPreg = " & Value & " (Maximum Value = " & DaysPreg_MAX & "), "
                Case Else
                    _DaysPreg = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This and the other three ratio inputs are divisors that Evaluate uses to turn net amounts
    ''' into metabolizable ones. Zero passes the check and makes the matching metabolizable result
    ''' zero.
    ''' </summary>
    Public Property Bell_NE_to_ME() As Single
        Get
            Return _Bell_NE_to_ME
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Bell_NE_to_ME_MIN
                    BadInputs &= "Bell_NE_to_ME = " & Value & " (Minimum Value = " & Bell_NE_to_ME_MIN & "), "
                Case Is > Bell_NE_to_ME_MAX
                    BadInputs &= "Bell_NE_to_ME = " & Value & " (Maximum Value = " & Bell_NE_to_ME_MAX & "), "
                Case Else
                    _Bell_NE_to_ME = Value
            End Select
        End Set
    End Property

    Public Property Bell_NP_to_MP() As Single
        Get
            Return _Bell_NP_to_MP
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Bell_NP_to_MP_MIN
                    BadInputs &= "Bell_NP_to_MP = " & Value & " (Minimum Value = " & Bell_NP_to_MP_MIN & "), "
                Case Is > Bell_NP_to_MP_MAX
                    BadInputs &= "Bell_NP_to_MP = " & Value & " (Maximum Value = " & Bell_NP_to_MP_MAX & "), "
                Case Else
                    _Bell_NP_to_MP = Value
            End Select
        End Set
    End Property

    Public Property BeefNRC_NE_to_ME() As Single
        Get
            Return _BeefNRC_NE_to_ME
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < BeefNRC_NE_to_ME_MIN
                    BadInputs &= "BeefNRC_NE_to_ME = " & Value & " (Minimum Value = " & BeefNRC_NE_to_ME_MIN & "), "
                Case Is > BeefNRC_NE_to_ME_MAX
                    BadInputs &= "BeefNRC_NE_to_ME = " & Value & " (Maximum Value = " & BeefNRC_NE_to_ME_MAX & "), "
                Case Else
                    _BeefNRC_NE_to_ME = Value
            End Select
        End Set
    End Property

    Public Property BeefNRC_NP_to_MP() As Single
        Get
            Return _BeefNRC_NP_to_MP
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < BeefNRC_NP_to_MP_MIN
                    BadInputs &= "BeefNRC_NP_to_MP = " & Value & " (Minimum Value = " & BeefNRC_NP_to_MP_MIN & "), "
                Case Is > BeefNRC_NP_to_MP_MAX
                    BadInputs &= "BeefNRC_NP_to_MP = " & Value & " (Maximum Value = " & BeefNRC_NP_to_MP_MAX & "), "
                Case Else
                    _BeefNRC_NP_to_MP = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Checks each element of the supplied array and copies the accepted ones into the fixed
    ''' 11-slot field. A longer array throws IndexOutOfRangeException at index 11, and a shorter one
    ''' leaves the remaining slots untouched. The getter returns the internal array itself, so
    ''' writes made through it skip the range checks.
    ''' </summary>
    Public Property AA_Tissue() As Array
        Get
            Return _AA_Tissue
        End Get
        Set(ByVal Value As Array)
            For i = 0 To Value.Length - 1
                Select Case Value(i)
                    Case Is < AA_Tissue_MIN
                        BadInputs &= "AA_Tissue(" & i & ") = " & Value(i) & " (Minimum Value = " & AA_Tissue_MIN & "), "
                    Case Is > AA_Tissue_MAX
                        BadInputs &= "AA_Tissue(" & i & ") = " & Value(i) & " (Maximum Value = " & AA_Tissue_MAX & "), "
                    Case Else
                        _AA_Tissue(i) = Value(i)
                End Select
            Next
        End Set
    End Property

    ''' <summary>
    ''' Indexed form used by New and Update. An index outside 0 to 10 throws instead of being
    ''' logged.
    ''' </summary>
    Public Property AA_Tissue(ByVal AA As Integer) As Single
        Get
            Return _AA_Tissue(AA)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_Tissue_MIN
                    BadInputs &= "AA_Tissue(" & AA & ") = " & Value & " (Minimum Value = " & AA_Tissue_MIN & "), "
                Case Is > AA_Tissue_MAX
                    BadInputs &= "AA_Tissue(" & AA & ") = " & Value & " (Maximum Value = " & AA_Tissue_MAX & "), "
                Case Else
                    _AA_Tissue(AA) = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rules as the array form of AA_Tissue, including returning the internal
    ''' array.
    ''' </summary>
    Public Property AA_Preg_Eff() As Array
        Get
            Return _AA_Preg_Eff
        End Get
        Set(ByVal Value As Array)
            For i = 0 To Value.Length - 1
                Select Case Value(i)
                    Case Is < AA_Preg_Eff_MIN
                        BadInputs &= "AA_Preg_Eff(" & i & ") = " & Value(i) & " (Minimum Value = " & AA_Preg_Eff_MIN & "), "
                    Case Is > AA_Preg_Eff_MAX
                        BadInputs &= "AA_Preg_Eff(" & i & ") = " & Value(i) & " (Maximum Value = " & AA_Preg_Eff_MAX & "), "
                    Case Else
                        _AA_Preg_Eff(i) = Value(i)
                End Select
            Next
        End Set
    End Property

    Public Property AA_Preg_Eff(ByVal AA As Integer) As Single
        Get
            Return _AA_Preg_Eff(AA)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_Preg_Eff_MIN
                    BadInputs &= "AA_Preg_Eff(" & AA & ") = " & Value & " (Minimum Value = " & AA_Preg_Eff_MIN & "), "
                Case Is > AA_Preg_Eff_MAX
                    BadInputs &= "AA_Preg_Eff(" & AA & ") = " & Value & " (Maximum Value = " & AA_Preg_Eff_MAX & "), "
                Case Else
                    _AA_Preg_Eff(AA) = Value
            End Select
        End Set
    End Property

    'Get parameters
    Public ReadOnly Property NE_Req_Bell() As Single
        Get
            Return _NE_Req_Bell
        End Get
    End Property

    Public ReadOnly Property MEng_Req_Bell() As Single
        Get
            Return _MEng_Req_Bell
        End Get
    End Property

    Public ReadOnly Property NP_Req_Bell() As Single
        Get
            Return _NP_Req_Bell
        End Get
    End Property

    Public ReadOnly Property MP_Req_Bell() As Single
        Get
            Return _MP_Req_Bell
        End Get
    End Property

    Public ReadOnly Property ADG_Bell() As Single
        Get
            Return _ADG_Bell
        End Get
    End Property

    Public ReadOnly Property CW_Bell() As Single
        Get
            Return _CW_Bell
        End Get
    End Property

    Public ReadOnly Property NE_Req_BeefNRC() As Single
        Get
            Return _NE_Req_BeefNRC
        End Get
    End Property

    Public ReadOnly Property MEng_Req_BeefNRC() As Single
        Get
            Return _MEng_Req_BeefNRC
        End Get
    End Property

    Public ReadOnly Property NP_Req_BeefNRC() As Single
        Get
            Return _NP_Req_BeefNRC
        End Get
    End Property

    Public ReadOnly Property MP_Req_BeefNRC() As Single
        Get
            Return _MP_Req_BeefNRC
        End Get
    End Property

    Public ReadOnly Property ADG_BeefNRC() As Single
        Get
            Return _ADG_BeefNRC
        End Get
    End Property

    Public ReadOnly Property CW_BeefNRC() As Single
        Get
            Return _CW_BeefNRC
        End Get
    End Property

    ''' <summary>
    ''' Equals whichever set Evaluate last selected. After Update it stays stale until Evaluate runs
    ''' again.
    ''' </summary>
    Public ReadOnly Property NE_Req() As Single
        Get
            Return _NE_Req
        End Get
    End Property

    Public ReadOnly Property MEng_Req() As Single
        Get
            Return _MEng_Req
        End Get
    End Property

    Public ReadOnly Property NP_Req() As Single
        Get
            Return _NP_Req
        End Get
    End Property

    Public ReadOnly Property MP_Req() As Single
        Get
            Return _MP_Req
        End Get
    End Property

    Public ReadOnly Property ADG() As Single
        Get
            Return _ADG
        End Get
    End Property

    Public ReadOnly Property CW() As Single
        Get
            Return _CW
        End Get
    End Property

    Public ReadOnly Property NET_AA_Req(ByVal AA As Integer) As Single
        Get
            Return _NET_AA_Req(AA)
        End Get
    End Property

    Public ReadOnly Property ABS_AA_Req(ByVal AA As Integer) As Single
        Get
            Return _ABS_AA_Req(AA)
        End Get
    End Property

    ''' <summary>
    ''' Returns the internal array, not a copy, so a caller that writes into it changes this
    ''' instance's results.
    ''' </summary>
    Public ReadOnly Property NET_AA_Req() As Array
        Get
            Return _NET_AA_Req
        End Get
    End Property

    Public ReadOnly Property ABS_AA_Req() As Array
        Get
            Return _ABS_AA_Req
        End Get
    End Property

    Public ReadOnly Property Ca_Req() As Single
        Get
            Return _Ca_Req
        End Get
    End Property

    Public ReadOnly Property P_Req() As Single
        Get
            Return _P_Req
        End Get
    End Property

    Public ReadOnly Property Mg_Req() As Single
        Get
            Return _Mg_Req
        End Get
    End Property

    Public ReadOnly Property K_Req() As Single
        Get
            Return _K_Req
        End Get
    End Property

    Public ReadOnly Property S_Req() As Single
        Get
            Return _S_Req
        End Get
    End Property

    Public ReadOnly Property Na_Req() As Single
        Get
            Return _Na_Req
        End Get
    End Property

    Public ReadOnly Property Cl_Req() As Single
        Get
            Return _Cl_Req
        End Get
    End Property

    Public ReadOnly Property Fe_Req() As Single
        Get
            Return _Fe_Req
        End Get
    End Property

    Public ReadOnly Property Zn_Req() As Single
        Get
            Return _Zn_Req
        End Get
    End Property

    Public ReadOnly Property Cu_Req() As Single
        Get
            Return _Cu_Req
        End Get
    End Property

    Public ReadOnly Property Mn_Req() As Single
        Get
            Return _Mn_Req
        End Get
    End Property

    Public ReadOnly Property Se_Req() As Single
        Get
            Return _Se_Req
        End Get
    End Property

    Public ReadOnly Property Co_Req() As Single
        Get
            Return _Co_Req
        End Get
    End Property

    Public ReadOnly Property I_Req() As Single
        Get
            Return _I_Req
        End Get
    End Property

    Public ReadOnly Property VitA_Req() As Single
        Get
            Return _VitA_Req
        End Get
    End Property

    Public ReadOnly Property VitD_Req() As Single
        Get
            Return _VitD_Req
        End Get
    End Property

    Public ReadOnly Property VitE_Req() As Single
        Get
            Return _VitE_Req
        End Get
    End Property

    Public ReadOnly Property Ca_Req_NASEM() As Single
        Get
            Return _Ca_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property P_Req_NASEM() As Single
        Get
            Return _P_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Mg_Req_NASEM() As Single
        Get
            Return _Mg_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property K_Req_NASEM() As Single
        Get
            Return _K_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property S_Req_NASEM() As Single
        Get
            Return _S_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Na_Req_NASEM() As Single
        Get
            Return _Na_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Cl_Req_NASEM() As Single
        Get
            Return _Cl_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Fe_Req_NASEM() As Single
        Get
            Return _Fe_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Zn_Req_NASEM() As Single
        Get
            Return _Zn_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Cu_Req_NASEM() As Single
        Get
            Return _Cu_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Mn_Req_NASEM() As Single
        Get
            Return _Mn_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Se_Req_NASEM() As Single
        Get
            Return _Se_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property Co_Req_NASEM() As Single
        Get
            Return _Co_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property I_Req_NASEM() As Single
        Get
            Return _I_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property VitA_Req_NASEM() As Single
        Get
            Return _VitA_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property VitD_Req_NASEM() As Single
        Get
            Return _VitD_Req_NASEM
        End Get
    End Property

    Public ReadOnly Property VitE_Req_NASEM() As Single
        Get
            Return _VitE_Req_NASEM
        End Get
    End Property

    ''' <summary>
    ''' Assigns through the checked properties, so every out-of-range argument is collected before
    ''' one ApplicationException reports them all. The loop length comes from AA_Tissue, so
    ''' AA_Preg_Eff must be at least as long and neither may exceed 11 elements.
    ''' </summary>
    Public Sub New(ByVal IsDairyBreed As Boolean, ByVal CBW As Single, ByVal FBW As Single, ByVal DaysPreg As Integer, ByVal Bell_NE_to_ME As Single, ByVal Bell_NP_to_MP As Single, ByVal BeefNRC_NE_to_ME As Single, ByVal BeefNRC_NP_to_MP As Single, ByVal AA_Tissue As Single(), ByVal AA_Preg_Eff As Single())
        BadInputs = ""
        Me.IsDairyBreed = IsDairyBreed
        Me.CBW = CBW
        Me.FBW = FBW
        Me.DaysPreg = DaysPreg
        Me.Bell_NE_to_ME = Bell_NE_to_ME
        Me.Bell_NP_to_MP = Bell_NP_to_MP
        Me.BeefNRC_NE_to_ME = BeefNRC_NE_to_ME
        Me.BeefNRC_NP_to_MP = BeefNRC_NP_to_MP
        For i = 0 To AA_Tissue.Length - 1
            Me.AA_Tissue(i) = AA_Tissue(i)
            Me.AA_Preg_Eff(i) = AA_Preg_Eff(i)
        Next
        If BadInputs <> "" Then
            BadInputs = "Incorrect Uterus Inputs:  " & BadInputs
            ' Drops the trailing ", " left by the last message and ends the text with a line
            ' break. For example, "Incorrect Uterus Inputs:  CBW = -1 (Minimum Value = 0), "
            ' becomes the same text ending at "(Minimum Value = 0)" followed by CRLF.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            Throw New System.ApplicationException(BadInputs)
        End If
    End Sub

    ''' <summary>
    ''' Copies the inputs straight into the fields, bypassing the setters, so no range check runs.
    ''' Computed results are not copied, so Evaluate must be called on the new instance before its
    ''' outputs mean anything. A Nothing argument raises NullReferenceException at the With block.
    ''' </summary>
    Public Sub New(ByVal ExistingUterus As clsUterus)
        BadInputs = ""
        With ExistingUterus
            _IsDairyBreed = .IsDairyBreed
            _CBW = .CBW
            _FBW = .FBW
            _DaysPreg = .DaysPreg
            _Bell_NE_to_ME = .Bell_NE_to_ME
            _Bell_NP_to_MP = .Bell_NP_to_MP
            _BeefNRC_NE_to_ME = .BeefNRC_NE_to_ME
            _BeefNRC_NP_to_MP = .BeefNRC_NP_to_MP
            ' .AA_Tissue without an index resolves to the array property, so the loop covers all
            ' 11 slots of both arrays.
            For i = 0 To .AA_Tissue.Length - 1
                _AA_Tissue(i) = .AA_Tissue(i)
                _AA_Preg_Eff(i) = .AA_Preg_Eff(i)
            Next
        End With
        If BadInputs <> "" Then
            BadInputs = "Incorrect Uterus Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            Throw New System.ApplicationException(BadInputs)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same checks as New to this existing instance. Values accepted before a rejected
    ''' one stay set, because the exception is thrown only after every assignment. Nothing is
    ''' recomputed, so call Evaluate afterwards.
    ''' </summary>
    Public Sub Update(ByVal IsDairyBreed As Boolean, ByVal CBW As Single, ByVal FBW As Single, ByVal DaysPreg As Integer, ByVal Bell_NE_to_ME As Single, ByVal Bell_NP_to_MP As Single, ByVal BeefNRC_NE_to_ME As Single, ByVal BeefNRC_NP_to_MP As Single, ByVal AA_Tissue As Single(), ByVal AA_Preg_Eff As Single())
        BadInputs = ""
        Me.IsDairyBreed = IsDairyBreed
        Me.CBW = CBW
        Me.FBW = FBW
        Me.DaysPreg = DaysPreg
        Me.Bell_NE_to_ME = Bell_NE_to_ME
        Me.Bell_NP_to_MP = Bell_NP_to_MP
        Me.BeefNRC_NE_to_ME = BeefNRC_NE_to_ME
        Me.BeefNRC_NP_to_MP = BeefNRC_NP_to_MP
        For i = 0 To AA_Tissue.Length - 1
            Me.AA_Tissue(i) = AA_Tissue(i)
            Me.AA_Preg_Eff(i) = AA_Preg_Eff(i)
        Next
        If BadInputs <> "" Then
            BadInputs = "Incorrect Uterus Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
            Throw New System.ApplicationException(BadInputs)
        End If
    End Sub

    ''' <summary>
    ''' Computes both equation sets from the stored inputs, picks one by breed, then derives amino
    ''' acids, minerals and vitamins. Results depend only on the stored inputs, so repeated calls
    ''' give the same values.
    ''' </summary>
    Public Sub Evaluate()
        Dim EquationType As String
        If _IsDairyBreed = True Then
            EquationType = "Bell"
        Else
            EquationType = "BeefNRC"
        End If

        'Energy and Mass
        If _DaysPreg > 190 Then _NE_Req_Bell = (0.00318 * _DaysPreg - 0.0352) * (_CBW / 45) Else _NE_Req_Bell = 0
        ' BeefNRC energy applies from day 1. At day 250 the factor is 0.03365 and the exponent is
        ' 0.025455 * 250 = 6.364, giving 0.03365 * 580.5 / 1000 = 0.01953 per unit CBW, or about
        ' 0.88 at CBW 45.
        If _DaysPreg > 0 Then _NE_Req_BeefNRC = _CBW * (0.05855 - 0.0000996 * _DaysPreg) * Math.Exp((0.03233 - 0.0000275 * _DaysPreg) * (_DaysPreg)) / 1000 Else _NE_Req_BeefNRC = 0
        ' Bell protein uses the same day-190 threshold. At day 250 with CBW 45 it is 172.5 - 69.2
        ' = 103.3.
        If _DaysPreg > 190 Then _NP_Req_Bell = (0.69 * _DaysPreg - 69.2) * (_CBW / 45) Else _NP_Req_Bell = 0
        ' At day 250 with CBW 45 this gives 0.0011415 * exp(5.85) ≈ 0.3963, times 6.25 ≈ 2.477,
        ' times 45 ≈ 111.5.
        If _DaysPreg > 0 Then _NP_Req_BeefNRC = _CBW * (0.001669 - 0.00000211 * _DaysPreg) * Math.Exp((0.0278 - 0.0000176 * _DaysPreg) * (_DaysPreg)) * 6.25 Else _NP_Req_BeefNRC = 0
        ' Each of these four ratio divisions is guarded so that a ratio of zero gives a zero
        ' result. For example, an NE of 0.7598 with a ratio of 0.14 gives about 5.43.
        If _Bell_NE_to_ME > 0 Then _MEng_Req_Bell = _NE_Req_Bell / _Bell_NE_to_ME Else _MEng_Req_Bell = 0
        If _Bell_NP_to_MP > 0 Then _MP_Req_Bell = _NP_Req_Bell / _Bell_NP_to_MP Else _MP_Req_Bell = 0
        If _BeefNRC_NE_to_ME > 0 Then _MEng_Req_BeefNRC = _NE_Req_BeefNRC / _BeefNRC_NE_to_ME Else _MEng_Req_BeefNRC = 0
        If _BeefNRC_NP_to_MP > 0 Then _MP_Req_BeefNRC = _NP_Req_BeefNRC / _BeefNRC_NP_to_MP Else _MP_Req_BeefNRC = 0
        ' Bell gain is a constant 664 * CBW/45 after day 190, while weight rises linearly. At day
        ' 250 with CBW 45 the weight is 18 + 60 * 0.665 = 57.9. Compute_CW repeats this weight
        ' formula, so the two must change together.
        If _DaysPreg > 190 Then
            _ADG_Bell = 664 * (_CBW / 45)
            _CW_Bell = (18 + (_DaysPreg - 190) * 0.665) * (_CBW / 45)
        Else
            _ADG_Bell = 0
            _CW_Bell = 0
        End If
        If _DaysPreg > 0 Then
            ' Gain equals 1000 times the day-by-day derivative of the weight curve below:
            ' 0.0000286 is twice 0.0000143, the derivative of the shared exponent.
            _ADG_BeefNRC = _CBW * (18.28 * (0.02 - 0.0000286 * _DaysPreg) * Math.Exp(0.02 * _DaysPreg - 0.0000143 * (_DaysPreg ^ 2)))
            ' At day 250 the exponent is 5 - 0.894 = 4.106, so exp ≈ 60.72. CW at CBW 45 is 0.8226
            ' * 60.72 ≈ 49.95, and gain is 12.85 * CBW * 0.01828 * 60.72 ≈ 642. Compute_CW repeats
            ' this weight formula.
            _CW_BeefNRC = _CBW * 0.01828 * Math.Exp(0.02 * _DaysPreg - 0.0000143 * (_DaysPreg ^ 2))
        Else
            _ADG_BeefNRC = 0
            _CW_BeefNRC = 0
        End If

        ' Copies one set into the unsuffixed results. Any EquationType other than "Bell" falls
        ' through to BeefNRC.
        Select Case EquationType
            Case "Bell"
                _NE_Req = _NE_Req_Bell
                _MEng_Req = _MEng_Req_Bell
                _NP_Req = _NP_Req_Bell
                _MP_Req = _MP_Req_Bell
                _ADG = _ADG_Bell
                _CW = _CW_Bell
            Case Else
                _NE_Req = _NE_Req_BeefNRC
                _MEng_Req = _MEng_Req_BeefNRC
                _NP_Req = _NP_Req_BeefNRC
                _MP_Req = _MP_Req_BeefNRC
                _ADG = _ADG_BeefNRC
                _CW = _CW_BeefNRC
        End Select

        'Calculate Amino Acids
        For i = 0 To 9
            ' Uses the selected protein requirement, so amino acid needs follow the breed choice.
            ' For example, NP 103.3 with a tissue factor of 0.05 gives 5.165 net, and an
            ' efficiency of 0.5 turns that into 10.33 absorbed.
            _NET_AA_Req(i) = _NP_Req * _AA_Tissue(i)
            If _AA_Preg_Eff(i) > 0 Then _ABS_AA_Req(i) = _NET_AA_Req(i) / _AA_Preg_Eff(i) Else _ABS_AA_Req(i) = 0
        Next

        'Calculate Minerals and Vitamins
        If _IsDairyBreed = True Then
            'Calculate Minerals (Bell)
            If _DaysPreg < 190 Then
                ' The threshold here is "< 190", so at exactly day 190 minerals are computed even
                ' though the Bell energy and protein terms above, which need > 190, are still
                ' zero.
                _Ca_Req = 0
                _P_Req = 0
                _Mg_Req = 0
                _K_Req = 0
                _Na_Req = 0
                _Cl_Req = 0
                _Fe_Req = 0
                _Zn_Req = 0
                _Mn_Req = 0
            Else
                ' Ca and P are the difference between a cumulative exponential curve at the
                ' current day and at the day before, which gives one day's accretion. At day 250
                ' the Ca terms are about 354.55 and 347.22, a difference of about 7.3. The other
                ' dairy minerals are constants independent of body weight.
                _Ca_Req = 0.02456 * Math.Exp((0.05581 - 0.00007 * _DaysPreg) * _DaysPreg) - 0.02456 * Math.Exp((0.05581 - 0.00007 * (_DaysPreg - 1)) * (_DaysPreg - 1))
                _P_Req = 0.02743 * Math.Exp((0.05527 - 0.000075 * _DaysPreg) * _DaysPreg) - 0.02743 * Math.Exp((0.05527 - 0.000075 * (_DaysPreg - 1)) * (_DaysPreg - 1))
                _Mg_Req = 0.33
                _K_Req = 1.027
                _Na_Req = 1.39
                _Cl_Req = 1.0
                _Fe_Req = 18.0
                _Zn_Req = 12.0
                _Mn_Req = 0.3
            End If
            ' Copper steps with the day: day 0 gives 0, days 1 to 99 give 0.5, 100 to 225 give
            ' 1.5, and above 225 gives 2.0.
            If _DaysPreg = 0 Then
                _Cu_Req = 0
            ElseIf _DaysPreg < 100 Then
                _Cu_Req = 0.5
            ElseIf _DaysPreg > 225 Then
                _Cu_Req = 2.0
            Else
                _Cu_Req = 1.5
            End If
            ' These have no dairy equation here and are reset to zero on every call.
            _S_Req = 0
            _Se_Req = 0
            _Co_Req = 0
            _I_Req = 0
            'Calculate Vitamins (Bell)
            _VitA_Req = 0
            _VitD_Req = 0
            _VitE_Req = 0

            'Calculate Minerals (NASEM)
            If _DaysPreg < 190 Then
                _Ca_Req_NASEM = 0.0
                _P_Req_NASEM = 0.0
                _Mg_Req_NASEM = 0.0
                _K_Req_NASEM = 0.0
                _Na_Req_NASEM = 0.0
                _Cl_Req_NASEM = 0.0
                _Fe_Req_NASEM = 0.0
                _Zn_Req_NASEM = 0.0
                _Mn_Req_NASEM = 0.0
                _Cu_Req_NASEM = 0.0
            Else
                ' Applies the Bell Ca and P curves scaled by FBW/715. At FBW 715 they match the
                ' Bell values, and at FBW 572 they are 80% of them.
                _Ca_Req_NASEM = (0.02456 * Math.Exp((0.05581 - 0.00007 * _DaysPreg) * _DaysPreg) - 0.02456 * Math.Exp((0.05581 - 0.00007 * (_DaysPreg - 1)) * (_DaysPreg - 1))) * (FBW / 715)
                _P_Req_NASEM = (0.02743 * Math.Exp((0.05527 - 0.000075 * _DaysPreg) * _DaysPreg) - 0.02743 * Math.Exp((0.05527 - 0.000075 * (_DaysPreg - 1)) * (_DaysPreg - 1))) * (FBW / 715)
                _Mg_Req_NASEM = 0.3 * (_FBW / 715)
                _K_Req_NASEM = 1.03 * (_FBW / 715)
                _Na_Req_NASEM = 1.4 * (_FBW / 715)
                _Cl_Req_NASEM = 1.0 * (_FBW / 715)
                ' Trace elements scale directly with FBW rather than with the 715 ratio. For
                ' example, FBW 600 gives Fe 15, Zn 10.2, Mn 0.252 and Cu 1.38.
                _Fe_Req_NASEM = 0.025 * _FBW
                _Zn_Req_NASEM = 0.017 * _FBW
                _Mn_Req_NASEM = 0.00042 * _FBW
                _Cu_Req_NASEM = 0.0023 * _FBW
            End If
            _S_Req_NASEM = 0.0
            _Se_Req_NASEM = 0.0
            _Co_Req_NASEM = 0.0
            _I_Req_NASEM = 0.0
            _VitA_Req_NASEM = 0.0
            _VitD_Req_NASEM = 0.0
            _VitE_Req_NASEM = 0.0
        Else
            'Calculate Minerals (BeefNRC)
            If _DaysPreg < 190 Then
                ' Beef Ca and P start at day 190 and scale with CBW only. At CBW 45, Ca is 17 /
                ' 0.5 = 34 and P is 9.5 / 0.68 ≈ 13.97.
                _Ca_Req = 0
                _P_Req = 0
            Else
                _Ca_Req = _CBW * (17 / 45) / 0.5
                _P_Req = _CBW * (9.5 / 45) / 0.68
            End If
            ' Every other beef mineral and vitamin is zeroed on each call, so no value from an
            ' earlier dairy evaluation of the same instance survives.
            _Mg_Req = 0
            _K_Req = 0
            _Na_Req = 0
            _Cl_Req = 0
            _Fe_Req = 0
            _Zn_Req = 0
            _Cu_Req = 0
            _Mn_Req = 0
            _S_Req = 0
            _Se_Req = 0
            _Co_Req = 0
            _I_Req = 0
            'Calculate Vitamins (BeefNRC)
            _VitA_Req = 0
            _VitD_Req = 0
            _VitE_Req = 0

            'Calculate Minerals (NASEM)
            _Ca_Req_NASEM = 0.0
            ' NASEM values are not calculated for non-dairy breeds and are zeroed on every call.
            _P_Req_NASEM = 0.0
            _Mg_Req_NASEM = 0.0
            _K_Req_NASEM = 0.0
            _S_Req_NASEM = 0.0
            _Na_Req_NASEM = 0.0
            _Cl_Req_NASEM = 0.0
            _Fe_Req_NASEM = 0.0
            _Zn_Req_NASEM = 0.0
            _Cu_Req_NASEM = 0.0
            _Mn_Req_NASEM = 0.0
            _Se_Req_NASEM = 0.0
            _Co_Req_NASEM = 0.0
            _I_Req_NASEM = 0.0
            'Calculate Vitamins (NASEM)
            _VitA_Req_NASEM = 0.0
            _VitD_Req_NASEM = 0.0
            _VitE_Req_NASEM = 0.0
        End If
    End Sub

    ''' <summary>
    ''' Stateless version of the weight equations in Evaluate, taking its arguments instead of the
    ''' stored fields. For a dairy breed, day 190 returns 0 while day 191 returns (18 + 0.665) *
    ''' CBW/45.
    ''' </summary>
    Public Function Compute_CW(ByVal IsDairyBreed As Boolean, ByVal DaysPreg As Integer, ByVal CBW As Single) As Single
        If IsDairyBreed = True Then
            If DaysPreg > 190 Then
                Return (18 + (DaysPreg - 190) * 0.665) * (CBW / 45)
            Else
                Return 0
            End If
        Else
            If DaysPreg > 0 Then
                Return CBW * 0.01828 * Math.Exp(0.02 * DaysPreg - 0.0000143 * (DaysPreg ^ 2))
            Else
                Return 0
            End If
        End If
    End Function
End Class
