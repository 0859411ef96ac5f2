' Holds rumen and microbial parameters as properties backed by private fields, with matching _MIN
' and _MAX bounds declared elsewhere in the partial class. Each checked setter compares the
' incoming value with its bounds. A value below the minimum or above the maximum is not stored;
' instead a message naming the property, the value and the bound it broke is appended to the
' shared BadInputs string, and the field keeps what it held before. Array properties apply the
' same check element by element, and an indexed overload checks one element at a time. The three
' Boolean switches and the peptide nitrogen ratio are stored without any check.
Partial Public Class clsGIT
#Region "Class varialbes"
#Region "Ruminal Digestion"
    Public Property Glycerol_Rumen_kd() As Single
        Get
            ' Returns the last accepted rate. A rejected Set leaves it unchanged, so the getter
            ' alone cannot show that an assignment was refused; only BadInputs records that.
            Return _Glycerol_Rumen_kd
        End Get
        Set(ByVal Value As Single)
            ' The bounds are inclusive, because Case Is < and Case Is > reject only values
            ' strictly outside them. A value exactly equal to Glycerol_Rumen_kd_MIN or _MAX
            ' reaches Case Else and is stored. A NaN compares false with both bounds and is stored
            ' too.
            Select Case Value
                Case Is < Glycerol_Rumen_kd_MIN
                    ' Each message ends with a comma and a space, so rejections from any property
                    ' in this class run together into one list in BadInputs. Nothing in these
                    ' setters clears it.
                    BadInputs &= "Glycerol_Rumen_kd = " & Value & " (Minimum Value = " & Glycerol_Rumen_kd_MIN & "), "
                Case Is > Glycerol_Rumen_kd_MAX
                    ' Worked example: with a maximum of 1, assigning 1.5 appends
                    ' "Glycerol_Rumen_kd = 1.5 (Maximum Value = 1), " and _Glycerol_Rumen_kd keeps
                    ' its earlier value.
                    BadInputs &= "Glycerol_Rumen_kd = " & Value & " (Maximum Value = " & Glycerol_Rumen_kd_MAX & "), "
                Case Else
                    _Glycerol_Rumen_kd = Value
            End Select
        End Set
    End Property

    Public Property Pigment_Rumen_kd() As Single
        Get
            Return _Pigment_Rumen_kd
        End Get
        Set(ByVal Value As Single)
            ' Uses the same inclusive check as Glycerol_Rumen_kd, but against Pigment_Rumen_kd_MIN
            ' and _MAX, so each rate has its own allowed range.
            Select Case Value
                Case Is < Pigment_Rumen_kd_MIN
                    BadInputs &= "Pigment_Rumen_kd = " & Value & " (Minimum Value = " & Pigment_Rumen_kd_MIN & "), "
                Case Is > Pigment_Rumen_kd_MAX
                    BadInputs &= "Pigment_Rumen_kd = " & Value & " (Maximum Value = " & Pigment_Rumen_kd_MAX & "), "
                Case Else
                    _Pigment_Rumen_kd = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Switch to turn MVA calculation of Nitrogen on or off
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MVA_kp_Switch() As Boolean
        Get
            Return _MVA_kp_Switch
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean has no range to check, so every assignment is stored and nothing from this
            ' property ever reaches BadInputs.
            _MVA_kp_Switch = Value
        End Set
    End Property

    ''' <summary>
    ''' Ratio of Nitrogen in bugs to Nitrogen consumed when feeding instant yeast [Fresh weight] (63.7% CP DM)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NFC_Peptide_N_To_NFCBact_N() As Single
        Get
            Return _NFC_Peptide_N_To_NFCBact_N
        End Get
        Set(ByVal Value As Single)
            ' Unlike the other Single properties here, this setter has no bounds check. Negative
            ' or very large ratios are stored as given and produce no BadInputs message.
            _NFC_Peptide_N_To_NFCBact_N = Value
        End Set
    End Property

    ''' <summary>
    ''' Switch to turn adjusting total feed ash by bact ash on or off
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UseBactAshAdjust() As Boolean
        Get
            Return _UseBactAshAdjust
        End Get
        Set(ByVal Value As Boolean)
            ' Stored with no check, like the other switches; any True or False assignment takes
            ' effect at once.
            _UseBactAshAdjust = Value
        End Set
    End Property

    ''' <summary>
    ''' Switch to turn calculation of Average bactarial amino acid composiiton on or off
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UseAvgBactAAComp() As Boolean
        Get
            Return _UseAvgBactAAComp
        End Get
        Set(ByVal Value As Boolean)
            _UseAvgBactAAComp = Value
        End Set
    End Property

    Public Property AA_CW_Comp() As Array
        Get
            ' Returns the backing array object itself rather than a new array, so reads through it
            ' see the current element values.
            Return _AA_CW_Comp
        End Get
        Set(ByVal Value As Array)
            ' Walks Value by position and writes each accepted element into the existing
            ' _AA_CW_Comp at the same index, so the backing array is never replaced or resized. An
            ' empty Value changes nothing. A Nothing Value raises NullReferenceException at
            ' Value.Length. Rejected elements keep their old contents while their neighbours are
            ' updated, so one assignment can partly succeed.
            For AA As Integer = 0 To Value.Length - 1
                Select Case Value(AA)
                    Case Is < AA_CW_Comp_MIN
                        BadInputs &= "AA_CW_Comp(" & AA & ") = " & Value(AA) & " (Minimum Value = " & AA_CW_Comp_MIN & "), "
                    Case Is > AA_CW_Comp_MAX
                        ' The message carries the index. For example, an element of 3 at position
                        ' 2 with a maximum of 1 appends "AA_CW_Comp(2) = 3 (Maximum Value = 1), ".
                        BadInputs &= "AA_CW_Comp(" & AA & ") = " & Value(AA) & " (Maximum Value = " & AA_CW_Comp_MAX & "), "
                    Case Else
                        ' If Value is longer than _AA_CW_Comp, IndexOutOfRangeException is raised
                        ' at the first accepted element past the backing array's end, after the
                        ' earlier elements have already been written.
                        _AA_CW_Comp(AA) = Value(AA)
                End Select
            Next
        End Set
    End Property

    Public Property AA_CW_Comp(ByVal AA As Integer) As Single
        Get
            ' AA must be a valid index into _AA_CW_Comp, or the read raises
            ' IndexOutOfRangeException.
            Return _AA_CW_Comp(AA)
        End Get
        Set(ByVal Value As Single)
            ' Applies the same inclusive AA_CW_Comp_MIN and _MAX bounds as the whole-array setter,
            ' so both entry points accept and reject the same values.
            Select Case Value
                Case Is < AA_CW_Comp_MIN
                    BadInputs &= "AA_CW_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_CW_Comp_MIN & "), "
                Case Is > AA_CW_Comp_MAX
                    BadInputs &= "AA_CW_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_CW_Comp_MAX & "), "
                Case Else
                    ' The array is indexed only on this branch. A rejected value never touches
                    ' _AA_CW_Comp, so a bad index paired with an out-of-range value produces only
                    ' a BadInputs message, not an exception.
                    _AA_CW_Comp(AA) = Value
            End Select
        End Set
    End Property

#End Region ' Ruminal Digestion
#Region "Microbial"
    ''' <summary>
    '''  Microbial AA Composition
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AA_NCW_Comp() As Array
        Get
            Return _AA_NCW_Comp
        End Get
        Set(ByVal Value As Array)
            ' Works like the AA_CW_Comp array setter, checking against AA_NCW_Comp_MIN and _MAX.
            ' Each in-range element is copied into the existing _AA_NCW_Comp at its own position,
            ' and out-of-range ones are reported and skipped.
            For AA As Integer = 0 To Value.Length - 1
                Select Case Value(AA)
                    Case Is < AA_NCW_Comp_MIN
                        BadInputs &= "AA_NCW_Comp(" & AA & ") = " & Value(AA) & " (Minimum Value = " & AA_NCW_Comp_MIN & "), "
                    Case Is > AA_NCW_Comp_MAX
                        BadInputs &= "AA_NCW_Comp(" & AA & ") = " & Value(AA) & " (Maximum Value = " & AA_NCW_Comp_MAX & "), "
                    Case Else
                        ' Writes into the current backing array in place. A Value longer than that
                        ' array fails here once an accepted element falls past its last index.
                        _AA_NCW_Comp(AA) = Value(AA)
                End Select
            Next
        End Set
    End Property

    ''' <summary>
    '''  Microbial AA Composition by AA
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AA_NCW_Comp(ByVal AA As Integer) As Single
        Get
            Return _AA_NCW_Comp(AA)
        End Get
        Set(ByVal Value As Single)
            ' Single-element counterpart of the array setter, so one amino acid can be changed
            ' without resending the rest. The index is used only if the value passes the bounds.
            Select Case Value
                Case Is < AA_NCW_Comp_MIN
                    BadInputs &= "AA_NCW_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_NCW_Comp_MIN & "), "
                Case Is > AA_NCW_Comp_MAX
                    BadInputs &= "AA_NCW_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_NCW_Comp_MAX & "), "
                Case Else
                    _AA_NCW_Comp(AA) = Value
            End Select
        End Set
    End Property

#End Region ' Microbial
    ' Needed here older class library build did not allow to set this value
    Public Property AA_Avg_Bact_Comp() As Array
        Get
            Return _AA_Avg_Bact_Comp
        End Get
        Set(ByVal Value As Array)
            ' Lets callers load the average bacterial composition directly. Each element is
            ' checked against AA_Avg_Bact_Comp_MIN and _MAX, and only accepted elements replace
            ' the matching entries in _AA_Avg_Bact_Comp.
            For AA As Integer = 0 To Value.Length - 1
                Select Case Value(AA)
                    Case Is < AA_Avg_Bact_Comp_MIN
                        BadInputs &= "AA_Avg_Bact_Comp(" & AA & ") = " & Value(AA) & " (Minimum Value = " & AA_Avg_Bact_Comp_MIN & "), "
                    Case Is > AA_Avg_Bact_Comp_MAX
                        BadInputs &= "AA_Avg_Bact_Comp(" & AA & ") = " & Value(AA) & " (Maximum Value = " & AA_Avg_Bact_Comp_MAX & "), "
                    Case Else
                        _AA_Avg_Bact_Comp(AA) = Value(AA)
                End Select
            Next
        End Set
    End Property

    ''' <summary>
    '''  Microbial AA Composition
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AA_Avg_Bact_Comp(ByVal AA As Integer) As Single
        Get
            ' Reads one stored element; an index outside _AA_Avg_Bact_Comp raises
            ' IndexOutOfRangeException.
            Return _AA_Avg_Bact_Comp(AA)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_Avg_Bact_Comp_MIN
                    BadInputs &= "AA_Avg_Bact_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_Avg_Bact_Comp_MIN & "), "
                Case Is > AA_Avg_Bact_Comp_MAX
                    BadInputs &= "AA_Avg_Bact_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_Avg_Bact_Comp_MAX & "), "
                Case Else
                    ' Reached only for in-range values, so the stored composition never holds a
                    ' value that failed these bounds through this setter.
                    _AA_Avg_Bact_Comp(AA) = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' A value outside AA_CW_Digestibility_MIN to _MAX is reported and dropped, and the previous
    ''' digestibility stays in force.
    ''' </summary>
    Public Property AA_CW_Digestibility() As Single 'units of /d 
        Get
            Return _AA_CW_Digestibility
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_CW_Digestibility_MIN
                    BadInputs &= "AA_CW_Digestibility = " & Value & " (Minimum Value = " & AA_CW_Digestibility_MIN & "), "
                Case Is > AA_CW_Digestibility_MAX
                    BadInputs &= "AA_CW_Digestibility = " & Value & " (Maximum Value = " & AA_CW_Digestibility_MAX & "), "
                Case Else
                    _AA_CW_Digestibility = Value
            End Select
        End Set
    End Property

    ''' <summary>
    '''  Amino Acid NCW Digestibility 'still used in MP calc
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AA_NCW_Digestibility() As Single 'units of /d 
        Get
            Return _AA_NCW_Digestibility
        End Get
        Set(ByVal Value As Single)
            ' Same inclusive bounds pattern, against its own AA_NCW_Digestibility_MIN and _MAX
            ' pair.
            Select Case Value
                Case Is < AA_NCW_Digestibility_MIN
                    BadInputs &= "AA_NCW_Digestibility = " & Value & " (Minimum Value = " & AA_NCW_Digestibility_MIN & "), "
                Case Is > AA_NCW_Digestibility_MAX
                    BadInputs &= "AA_NCW_Digestibility = " & Value & " (Maximum Value = " & AA_NCW_Digestibility_MAX & "), "
                Case Else
                    _AA_NCW_Digestibility = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Each fatty-acid digestibility from here to Rumen_FFA_Digestibility_Other has its own _MIN
    ''' and _MAX pair, so changing the range for one chain leaves the others alone. The message text
    ''' spells out the property name literally, so renaming a property also means editing its
    ''' strings.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_C12_0() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C12_0
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C12_0_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C12_0 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C12_0_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C12_0_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C12_0 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C12_0_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C12_0 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C14_0() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C14_0
        End Get
        Set(ByVal Value As Single)
            ' Checked only against the C14_0 bounds; an out-of-range value leaves the earlier
            ' C14_0 digestibility unchanged.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C14_0_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C14_0 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C14_0_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C14_0_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C14_0 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C14_0_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C14_0 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C16_0() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C16_0
        End Get
        Set(ByVal Value As Single)
            ' As with the other chains, a value equal to a bound is accepted and stored.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C16_0_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C16_0 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C16_0_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C16_0_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C16_0 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C16_0_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C16_0 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C16_1() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C16_1
        End Get
        Set(ByVal Value As Single)
            ' C16_1 has its own bounds, separate from C16_0, so the two can carry different
            ' ranges.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C16_1_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C16_1 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C16_1_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C16_1_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C16_1 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C16_1_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C16_1 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_0() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C18_0
        End Get
        Set(ByVal Value As Single)
            ' A rejection here adds one BadInputs entry and does not affect any other fatty-acid
            ' value.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_0_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_0 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_0_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C18_0_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_0 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_0_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_0 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_1_Trans() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C18_1_Trans
        End Get
        Set(ByVal Value As Single)
            ' Trans and cis C18_1 are held and bounded separately; a value refused for one is not
            ' applied to the other.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_1_Trans_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_1_Trans = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_1_Trans_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C18_1_Trans_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_1_Trans = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_1_Trans_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_1_Trans = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_1_Cis() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C18_1_Cis
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_1_Cis_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_1_Cis = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_1_Cis_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C18_1_Cis_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_1_Cis = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_1_Cis_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_1_Cis = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_2() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C18_2
        End Get
        Set(ByVal Value As Single)
            ' Each assignment is checked on its own; refusing one value does not block later valid
            ' assignments to this or any other property.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_2_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_2 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_2_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C18_2_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_2 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_2_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_2 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_3() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_C18_3
        End Get
        Set(ByVal Value As Single)
            ' Equal-to-bound values pass, as in every checked setter in this class.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_3_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_3 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_3_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_C18_3_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_3 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_3_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_3 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_Other() As Single 'units of /d 
        Get
            Return _Rumen_FFA_Digestibility_Other
        End Get
        Set(ByVal Value As Single)
            ' Covers the remaining fatty acids as one value with its own
            ' Rumen_FFA_Digestibility_Other_MIN and _MAX.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_Other_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_Other = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_Other_MIN & "), "
                Case Is > Rumen_FFA_Digestibility_Other_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_Other = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_Other_MAX & "), "
                Case Else
                    _Rumen_FFA_Digestibility_Other = Value
            End Select
        End Set
    End Property

    'ruminal digestion and outflow to the SI and large intestine
    'glycerol and pigment information added in version 2.4.93
    Public Property ID_Glycerol() As Single 'converted from %DM to as-fed basis in OPP_Inits
        Get
            Return _ID_Glycerol
        End Get
        Set(ByVal Value As Single)
            ' The bounds are compared with the value exactly as assigned, so the caller must
            ' supply it on the same basis that ID_Glycerol_MIN and _MAX assume.
            Select Case Value
                Case Is < ID_Glycerol_MIN
                    BadInputs &= "ID_Glycerol = " & Value & " (Minimum Value = " & ID_Glycerol_MIN & "), "
                Case Is > ID_Glycerol_MAX
                    BadInputs &= "ID_Glycerol = " & Value & " (Maximum Value = " & ID_Glycerol_MAX & "), "
                Case Else
                    _ID_Glycerol = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' undigestible fraction as-fed basis
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ID_Pigment() As Single 'converted from %DM to as-fed basis in OPP_Inits
        Get
            Return _ID_Pigment
        End Get
        Set(ByVal Value As Single)
            ' An out-of-range value is not clamped to the nearest bound; it is reported and
            ' ignored, leaving _ID_Pigment as it was.
            Select Case Value
                Case Is < ID_Pigment_MIN
                    BadInputs &= "ID_Pigment = " & Value & " (Minimum Value = " & ID_Pigment_MIN & "), "
                Case Is > ID_Pigment_MAX
                    BadInputs &= "ID_Pigment = " & Value & " (Maximum Value = " & ID_Pigment_MAX & "), "
                Case Else
                    _ID_Pigment = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Microbial production efficiency for fiber-bound bacteria
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FC_Micro_TP() As Single 'g bac/g digestible FC
        Get
            Return _FC_Micro_TP
        End Get
        Set(ByVal Value As Single)
            ' Holds the fiber-bound yield. A value outside FC_Micro_TP_MIN to _MAX is reported and
            ' the previous yield is kept.
            Select Case Value
                Case Is < FC_Micro_TP_MIN
                    BadInputs &= "FC_Micro_TP = " & Value & " (Minimum Value = " & FC_Micro_TP_MIN & "), "
                Case Is > FC_Micro_TP_MAX
                    BadInputs &= "FC_Micro_TP = " & Value & " (Maximum Value = " & FC_Micro_TP_MAX & "), "
                Case Else
                    _FC_Micro_TP = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Microbial production efficiency for non-fiber-bound bacteria
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NFC_Micro_TP() As Single 'g bac/g digestible NFC
        Get
            Return _NFC_Micro_TP
        End Get
        Set(ByVal Value As Single)
            ' Bounded independently of FC_Micro_TP, so the two efficiencies can be given different
            ' allowed ranges.
            Select Case Value
                Case Is < NFC_Micro_TP_MIN
                    BadInputs &= "NFC_Micro_TP = " & Value & " (Minimum Value = " & NFC_Micro_TP_MIN & "), "
                Case Is > NFC_Micro_TP_MAX
                    BadInputs &= "NFC_Micro_TP = " & Value & " (Maximum Value = " & NFC_Micro_TP_MAX & "), "
                Case Else
                    ' Reached only when the value lies within NFC_Micro_TP_MIN and _MAX inclusive;
                    ' otherwise the message above is added to BadInputs.
                    _NFC_Micro_TP = Value
            End Select
        End Set
    End Property

#End Region ' Class variables 
End Class
