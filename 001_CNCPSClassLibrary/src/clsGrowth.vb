''' <summary>
''' Computes growth requirements for one animal: retained energy, ME for gain, net and metabolizable
''' protein, amino acids, minerals and vitamins, from body-weight, gain, reproductive-stage and
''' diet-energy inputs. The constructors and Update pass each input through a range-checking
''' property setter that records rejected values in BadInputs, then throw one ApplicationException
''' that lists them all. Evaluate must be called afterwards to fill the read-only outputs. It runs
''' as one chain: retained energy feeds the ME requirement, net protein feeds metabolizable protein
''' and amino acid needs, and shrunk weight gain or net protein drives the minerals. Until Evaluate
''' runs, every output holds 0 or the result of the previous evaluation.
''' </summary>
Public Class clsGrowth

#Region "~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~"
'GROWTH INPUTS
#Region "Properties: Inputs: Getters (Return) & Setters (Write) - GROWTH"
    Private _IsDairyBreed As Boolean
    ''' <summary>
    ''' The only input without a range check; Evaluate uses it to decide whether the mammogenesis
    ''' allowances apply and whether the dairy or non-dairy mineral equations run.
    ''' </summary>
    Public Property IsDairyBreed() As Boolean
        Get
            Return Me._IsDairyBreed
        End Get
        Set(ByVal Value As Boolean)
            Me._IsDairyBreed = Value
        End Set
    End Property


    Private _MSBW As Single
    ''' <summary>
    ''' Every numeric input setter follows this pattern. A value below the _MIN field or above the
    ''' _MAX field is not stored, so the field keeps its earlier value (0 on a fresh object), and an
    ''' entry like "MSBW = -5 (Minimum Value = 0), " is appended to BadInputs. Values equal to a
    ''' limit are accepted. Evaluate uses MSBW only in the dairy branch, dividing it by 0.96.
    ''' </summary>
    Public Property MSBW() As Single
        Get
            Return Me._MSBW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < MSBW_MIN
                    BadInputs &= "MSBW = " & Value & " (Minimum Value = " & MSBW_MIN & "), "
                Case Is > MSBW_MAX
                    BadInputs &= "MSBW = " & Value & " (Maximum Value = " & MSBW_MAX & "), "
                Case Else
                    Me._MSBW = Value
            End Select
        End Set
    End Property


    Private _FBW As Single
    ''' <summary>
    ''' Used only in the dairy Ca and P equations as Math.Pow(FBW, -0.22); 0 passes the range check
    ''' but makes that power infinite, so both requirements become infinite.
    ''' </summary>
    Public Property FBW() As Single
        Get
            Return Me._FBW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FBW_MIN
                    BadInputs &= "FBW = " & Value & " (Minimum Value = " & FBW_MIN & "), "
                Case Is > FBW_MAX
                    BadInputs &= "FBW = " & Value & " (Maximum Value = " & FBW_MAX & "), "
                Case Else
                    Me._FBW = Value
            End Select
        End Set
    End Property


    Private _EquivEBW As Single
    ''' <summary>
    ''' Raised to the 0.75 power in the retained-energy equation.
    ''' </summary>
    Public Property EquivEBW() As Single
        Get
            Return Me._EquivEBW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < EquivEBW_MIN
                    BadInputs &= "EquivEBW = " & Value & " (Minimum Value = " & EquivEBW_MIN & "), "
                Case Is > EquivEBW_MAX
                    BadInputs &= "EquivEBW = " & Value & " (Maximum Value = " & EquivEBW_MAX & "), "
                Case Else
                    Me._EquivEBW = Value
            End Select
        End Set
    End Property


    Private _EquivSBW As Single
    ''' <summary>
    ''' Chooses the net-to-metabolizable protein efficiency in Evaluate: fixed above 478, linear in
    ''' this value at or below it.
    ''' </summary>
    Public Property EquivSBW() As Single
        Get
            Return Me._EquivSBW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < EquivSBW_MIN
                    BadInputs &= "EquivSBW = " & Value & " (Minimum Value = " & EquivSBW_MIN & "), "
                Case Is > EquivSBW_MAX
                    BadInputs &= "EquivSBW = " & Value & " (Maximum Value = " & EquivSBW_MAX & "), "
                Case Else
                    Me._EquivSBW = Value
            End Select
        End Set
    End Property


    Private _EBG As Single
    ''' <summary>
    ''' Raised to the 1.097 power in the retained-energy equation.
    ''' </summary>
    Public Property EBG() As Single
        Get
            Return Me._EBG
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < EBG_MIN
                    BadInputs &= "EBG = " & Value & " (Minimum Value = " & EBG_MIN & "), "
                Case Is > EBG_MAX
                    BadInputs &= "EBG = " & Value & " (Maximum Value = " & EBG_MAX & "), "
                Case Else
                    Me._EBG = Value
            End Select
        End Set
    End Property


    Private _SWG As Single
    ''' <summary>
    ''' Scales the net protein requirement and every nonzero dairy mineral; at 0 the net protein
    ''' path returns 0 and the dairy minerals become 0.
    ''' </summary>
    Public Property SWG() As Single
        Get
            Return Me._SWG
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < SWG_MIN
                    BadInputs &= "SWG = " & Value & " (Minimum Value = " & SWG_MIN & "), "
                Case Is > SWG_MAX
                    BadInputs &= "SWG = " & Value & " (Maximum Value = " & SWG_MAX & "), "
                Case Else
                    Me._SWG = Value
            End Select
        End Set
    End Property


    Private _ADG As Single
    ''' <summary>
    ''' Read only as the numerator of ProteinInGainConc.
    ''' </summary>
    Public Property ADG() As Single
        Get
            Return Me._ADG
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < ADG_MIN
                    BadInputs &= "ADG = " & Value & " (Minimum Value = " & ADG_MIN & "), "
                Case Is > ADG_MAX
                    BadInputs &= "ADG = " & Value & " (Maximum Value = " & ADG_MAX & "), "
                Case Else
                    Me._ADG = Value
            End Select
        End Set
    End Property


    Private _DaysSinceCalving As Integer
    ''' <summary>
    ''' Together with DaysPreg and IsDairyBreed, decides the mammogenesis allowances; only values 1
    ''' through 20 count.
    ''' </summary>
    Public Property DaysSinceCalving() As Integer
        Get
            Return Me._DaysSinceCalving
        End Get
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is < DaysSinceCalving_MIN
                    BadInputs &= "DaysSinceCalving = " & Value & " (Minimum Value = " & DaysSinceCalving_MIN & "), "
                Case Is > DaysSinceCalving_MAX
                    BadInputs &= "DaysSinceCalving = " & Value & " (Maximum Value = " & DaysSinceCalving_MAX & "), "
                Case Else
                    Me._DaysSinceCalving = Value
            End Select
        End Set
    End Property


    Private _DaysPreg As Integer
    ''' <summary>
    ''' A value above 259 switches on the mammogenesis allowances for dairy animals, whatever
    ''' DaysSinceCalving is.
    ''' </summary>
    Public Property DaysPreg() As Integer
        Get
            Return Me._DaysPreg
        End Get
        Set(ByVal Value As Integer)
            Select Case Value
                Case Is < DaysPreg_MIN
                    BadInputs &= "DaysPreg = " & Value & " (Minimum Value = " & DaysPreg_MIN & "), "
                Case Is > DaysPreg_MAX
                    BadInputs &= "DaysPreg = " & Value & " (Maximum Value = " & DaysPreg_MAX & "), "
                Case Else
                    Me._DaysPreg = Value
            End Select
        End Set
    End Property


    Private _DietNEgConc As Single
    ''' <summary>
    ''' Numerator of kg in Evaluate.
    ''' </summary>
    Public Property DietNEgConc() As Single
        Get
            Return Me._DietNEgConc
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < DietNEgConc_MIN
                    BadInputs &= "DietNEgConc = " & Value & " (Minimum Value = " & DietNEgConc_MIN & "), "
                Case Is > DietNEgConc_MAX
                    BadInputs &= "DietNEgConc = " & Value & " (Maximum Value = " & DietNEgConc_MAX & "), "
                Case Else
                    Me._DietNEgConc = Value
            End Select
        End Set
    End Property


    Private _DietMEngConc As Single
    ''' <summary>
    ''' Denominator of kg; at 0 Evaluate sets kg and MEng_Req to 0 instead of dividing.
    ''' </summary>
    Public Property DietMEngConc() As Single
        Get
            Return Me._DietMEngConc
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < DietMEngConc_MIN
                    BadInputs &= "DietMEngConc = " & Value & " (Minimum Value = " & DietMEngConc_MIN & "), "
                Case Is > DietMEngConc_MAX
                    BadInputs &= "DietMEngConc = " & Value & " (Maximum Value = " & DietMEngConc_MAX & "), "
                Case Else
                    Me._DietMEngConc = Value
            End Select
        End Set
    End Property


    ''' <summary>
    ''' Per-amino-acid factors indexed by AA values; Evaluate multiplies each by NP_Req. The
    ''' declared upper bound of 10 gives 11 slots.
    ''' </summary>
    Private _AA_Tissue(10) As Single
    ''' <summary>
    ''' Checks each element on its own, so valid elements are stored even when others are rejected,
    ''' and each rejection is reported with its index. Value is read from position 0, so it may hold
    ''' at most 11 elements or the write throws IndexOutOfRangeException; a shorter array leaves the
    ''' remaining slots unchanged. The getter hands out the backing array itself.
    ''' </summary>
    Public Property AA_Tissue() As Array
        Get
            Return Me._AA_Tissue
        End Get
        Set(ByVal Value As Array)
            Dim X As Integer
            For X = 0 To Value.Length - 1
                Select Case Value(X)
                    Case Is < AA_Tissue_MIN
                        BadInputs &= "AA_Tissue(" & X & ") = " & Value(X) & " (Minimum Value = " & AA_Tissue_MIN & "), "
                    Case Is > AA_Tissue_MAX
                        BadInputs &= "AA_Tissue(" & X & ") = " & Value(X) & " (Maximum Value = " & AA_Tissue_MAX & "), "
                    Case Else
                        Me._AA_Tissue(X) = Value(X)
                End Select
            Next X
        End Set
    End Property
    ''' <summary>
    ''' Same range rule for one slot; an index outside 0 to 10 throws IndexOutOfRangeException
    ''' before any check runs.
    ''' </summary>
    Public Property AA_Tissue(ByVal AA As Integer) As Single
        Get
            Return Me._AA_Tissue(AA)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_Tissue_MIN
                    BadInputs &= "AA_Tissue(" & AA & ") = " & Value & " (Minimum Value = " & AA_Tissue_MIN & "), "
                Case Is > AA_Tissue_MAX
                    BadInputs &= "AA_Tissue(" & AA & ") = " & Value & " (Maximum Value = " & AA_Tissue_MAX & "), "
                Case Else
                    Me._AA_Tissue(AA) = Value
            End Select
        End Set
    End Property
#End Region
'GROWTH OUTPUTS


    Private _RE_wo_Mammogenesis As Single
    ''' <summary>
    ''' Growth retained energy without the mammogenesis allowance. The net protein equation uses
    ''' this value rather than RE, so the mammogenesis energy never enters it.
    ''' </summary>
    Public ReadOnly Property RE_wo_Mammogenesis() As Single
        Get
            Return Me._RE_wo_Mammogenesis
        End Get
    End Property


    Private _RE_Mammogenesis As Single
    ''' <summary>
    ''' Either 1 or 0, set by the same breed, pregnancy and calving test used for
    ''' NP_Req_Mammogenesis.
    ''' </summary>
    Public ReadOnly Property RE_Mammogenesis() As Single
        Get
            Return Me._RE_Mammogenesis
        End Get
    End Property


    Private _RE As Single
    ''' <summary>
    ''' Sum of the two retained-energy parts; the numerator of MEng_Req.
    ''' </summary>
    Public ReadOnly Property RE() As Single
        Get
            Return Me._RE
        End Get
    End Property


    Private _kg As Single
    ''' <summary>
    ''' Ratio DietNEgConc / DietMEngConc, or 0 when the ME concentration is 0.
    ''' </summary>
    Public ReadOnly Property kg() As Single
        Get
            Return Me._kg
        End Get
    End Property


    Private _MEng_Req As Single
    ''' <summary>
    ''' RE divided by kg, or 0 when kg is not positive.
    ''' </summary>
    Public ReadOnly Property MEng_Req() As Single
        Get
            Return Me._MEng_Req
        End Get
    End Property


    'NEP after Bell & Ferrell (1+.1*NP_intol)*(SwG*(281-29.4*(RE/SwG)))
    Private _NP_Req_wo_Mammogenesis As Single
    ''' <summary>
    ''' Equals 268 * SWG - 29.4 * RE_wo_Mammogenesis. It has no floor, so it is negative whenever
    ''' 29.4 * RE_wo_Mammogenesis exceeds 268 * SWG.
    ''' </summary>
    Public ReadOnly Property NP_Req_wo_Mammogenesis() As Single
        Get
            Return Me._NP_Req_wo_Mammogenesis
        End Get
    End Property


    Private _FractionalNP_Req As Single
    ''' <summary>
    ''' Net protein per unit of SWG * 1000, or 0 when SWG is 0.
    ''' </summary>
    Public ReadOnly Property FractionalNP_Req() As Single
        Get
            Return Me._FractionalNP_Req
        End Get
    End Property


    Private _NP_Req_Mammogenesis As Single
    ''' <summary>
    ''' Either 80 or 0, added unchanged to the net protein requirement.
    ''' </summary>
    Public ReadOnly Property NP_Req_Mammogenesis() As Single
        Get
            Return Me._NP_Req_Mammogenesis
        End Get
    End Property


    Private _NP_Req As Single
    ''' <summary>
    ''' Feeds MP_Req and every net amino acid requirement.
    ''' </summary>
    Public ReadOnly Property NP_Req() As Single
        Get
            Return Me._NP_Req
        End Get
    End Property


    Private _NP_to_MP As Single
    ''' <summary>
    ''' For any EquivSBW of 0 or more this lies between 0.28908 and 0.834, so the divisions guarded
    ''' by it run in practice.
    ''' </summary>
    Public ReadOnly Property NP_to_MP() As Single
        Get
            Return Me._NP_to_MP
        End Get
    End Property


    Private _MP_Req As Single
    ''' <summary>
    ''' NP_Req divided by NP_to_MP.
    ''' </summary>
    Public ReadOnly Property MP_Req() As Single
        Get
            Return Me._MP_Req
        End Get
    End Property


    Private _ProteinInGainConc As Single
    ''' <summary>
    ''' ADG divided by MP_Req in thousandths, or 0 when MP_Req is not positive.
    ''' </summary>
    Public ReadOnly Property ProteinInGainConc() As Single
        Get
            Return Me._ProteinInGainConc
        End Get
    End Property


    Private _Net_AA_Req(10) As Single
    ''' <summary>
    ''' Only the slots from AA.MET through AA.TRP are written by Evaluate.
    ''' </summary>
    Public ReadOnly Property Net_AA_Req(ByVal X As Integer) As Single
        Get
            Return Me._Net_AA_Req(X)
        End Get
    End Property
    ''' <summary>
    ''' Returns the backing array, so a caller's writes change the stored outputs until the next
    ''' Evaluate.
    ''' </summary>
    Public ReadOnly Property Net_AA_Req() As Array
        Get
            Return Me._Net_AA_Req
        End Get
    End Property


    Private _Abs_AA_Req(10) As Single
    Public ReadOnly Property Abs_AA_Req(ByVal X As Integer) As Single
        Get
            Return Me._Abs_AA_Req(X)
        End Get
    End Property
    ''' <summary>
    ''' Returns the backing array, as Net_AA_Req does.
    ''' </summary>
    Public ReadOnly Property Abs_AA_Req() As Array
        Get
            Return Me._Abs_AA_Req
        End Get
    End Property


    Private _Ca_Req As Single
    Public ReadOnly Property Ca_Req() As Single
        Get
            Return Me._Ca_Req
        End Get
    End Property


    Private _P_Req As Single
    Public ReadOnly Property P_Req() As Single
        Get
            Return Me._P_Req
        End Get
    End Property


    Private _Mg_Req As Single
    Public ReadOnly Property Mg_Req() As Single
        Get
            Return Me._Mg_Req
        End Get
    End Property


    Private _K_Req As Single
    Public ReadOnly Property K_Req() As Single
        Get
            Return Me._K_Req
        End Get
    End Property


    Private _S_Req As Single
    Public ReadOnly Property S_Req() As Single
        Get
            Return Me._S_Req
        End Get
    End Property


    Private _Na_Req As Single
    Public ReadOnly Property Na_Req() As Single
        Get
            Return Me._Na_Req
        End Get
    End Property


    Private _Cl_Req As Single
    Public ReadOnly Property Cl_Req() As Single
        Get
            Return Me._Cl_Req
        End Get
    End Property


    Private _Fe_Req As Single
    Public ReadOnly Property Fe_Req() As Single
        Get
            Return Me._Fe_Req
        End Get
    End Property


    Private _Zn_Req As Single
    Public ReadOnly Property Zn_Req() As Single
        Get
            Return Me._Zn_Req
        End Get
    End Property


    Private _Cu_Req As Single
    Public ReadOnly Property Cu_Req() As Single
        Get
            Return Me._Cu_Req
        End Get
    End Property


    Private _Mn_Req As Single
    Public ReadOnly Property Mn_Req() As Single
        Get
            Return Me._Mn_Req
        End Get
    End Property


    Private _Se_Req As Single
    Public ReadOnly Property Se_Req() As Single
        Get
            Return Me._Se_Req
        End Get
    End Property


    Private _Co_Req As Single
    Public ReadOnly Property Co_Req() As Single
        Get
            Return Me._Co_Req
        End Get
    End Property


    Private _I_Req As Single
    Public ReadOnly Property I_Req() As Single
        Get
            Return Me._I_Req
        End Get
    End Property


    Private _VitA_Req As Single
    Public ReadOnly Property VitA_Req() As Single
        Get
            Return Me._VitA_Req
        End Get
    End Property


    Private _VitD_Req As Single
    Public ReadOnly Property VitD_Req() As Single
        Get
            Return Me._VitD_Req
        End Get
    End Property


    Private _VitE_Req As Single
    Public ReadOnly Property VitE_Req() As Single
        Get
            Return Me._VitE_Req
        End Get
    End Property


    'NASEM (replacing NRC 2001)
    Private _Ca_Req_NASEM As Single
    ''' <summary>
    ''' Dairy values match the outputs above except K (2.5 instead of 1.6 per unit) and Cu (2.0
    ''' instead of 1.15). For non-dairy animals every output in this group is 0.
    ''' </summary>
    Public ReadOnly Property Ca_Req_NASEM() As Single
        Get
            Return Me._Ca_Req_NASEM
        End Get
    End Property


    Private _P_Req_NASEM As Single
    Public ReadOnly Property P_Req_NASEM() As Single
        Get
            Return Me._P_Req_NASEM
        End Get
    End Property


    Private _Mg_Req_NASEM As Single
    Public ReadOnly Property Mg_Req_NASEM() As Single
        Get
            Return Me._Mg_Req_NASEM
        End Get
    End Property


    Private _K_Req_NASEM As Single
    Public ReadOnly Property K_Req_NASEM() As Single
        Get
            Return Me._K_Req_NASEM
        End Get
    End Property


    Private _S_Req_NASEM As Single
    Public ReadOnly Property S_Req_NASEM() As Single
        Get
            Return Me._S_Req_NASEM
        End Get
    End Property


    Private _Na_Req_NASEM As Single
    Public ReadOnly Property Na_Req_NASEM() As Single
        Get
            Return Me._Na_Req_NASEM
        End Get
    End Property


    Private _Cl_Req_NASEM As Single
    Public ReadOnly Property Cl_Req_NASEM() As Single
        Get
            Return Me._Cl_Req_NASEM
        End Get
    End Property


    Private _Fe_Req_NASEM As Single
    Public ReadOnly Property Fe_Req_NASEM() As Single
        Get
            Return Me._Fe_Req_NASEM
        End Get
    End Property


    Private _Zn_Req_NASEM As Single
    Public ReadOnly Property Zn_Req_NASEM() As Single
        Get
            Return Me._Zn_Req_NASEM
        End Get
    End Property


    Private _Cu_Req_NASEM As Single
    Public ReadOnly Property Cu_Req_NASEM() As Single
        Get
            Return Me._Cu_Req_NASEM
        End Get
    End Property


    Private _Mn_Req_NASEM As Single
    Public ReadOnly Property Mn_Req_NASEM() As Single
        Get
            Return Me._Mn_Req_NASEM
        End Get
    End Property


    Private _Se_Req_NASEM As Single
    Public ReadOnly Property Se_Req_NASEM() As Single
        Get
            Return Me._Se_Req_NASEM
        End Get
    End Property


    Private _Co_Req_NASEM As Single
    Public ReadOnly Property Co_Req_NASEM() As Single
        Get
            Return Me._Co_Req_NASEM
        End Get
    End Property


    Private _I_Req_NASEM As Single
    Public ReadOnly Property I_Req_NASEM() As Single
        Get
            Return Me._I_Req_NASEM
        End Get
    End Property


    Private _VitA_Req_NASEM As Single
    Public ReadOnly Property VitA_Req_NASEM() As Single
        Get
            Return Me._VitA_Req_NASEM
        End Get
    End Property


    Private _VitD_Req_NASEM As Single
    Public ReadOnly Property VitD_Req_NASEM() As Single
        Get
            Return Me._VitD_Req_NASEM
        End Get
    End Property


    Private _VitE_Req_NASEM As Single
    Public ReadOnly Property VitE_Req_NASEM() As Single
        Get
            Return Me._VitE_Req_NASEM
        End Get
    End Property
#End Region


#Region "Error Processing"
    ''' <summary>
    ''' Accumulates range-check messages for one constructor or Update call, which clears it first.
    ''' A setter called directly from outside appends here without throwing, and the next Update
    ''' discards that text.
    ''' </summary>
    Private BadInputs As String = ""
#End Region


#Region "Constructors"
    ''' <summary>
    ''' Assigns through the properties so the range checks apply, and reads the AA_Tissue argument
    ''' at indices AA.MET through AA.TRP, so the argument needs that many slots. Instance field
    ''' initializers such as the _MIN and _MAX limits run before this body, so the setters see real
    ''' limits. A rejected input makes the constructor throw, and no object is returned.
    ''' </summary>
    Public Sub New(ByVal IsDairyBreed As Boolean, ByVal MSBW As Single, ByVal FBW As Single, ByVal EquivEBW As Single, ByVal EquivSBW As Single, ByVal EBG As Single, ByVal SWG As Single, ByVal ADG As Single, ByVal DaysSinceCalving As Integer, ByVal DaysPreg As Integer, ByVal DietNEgConc As Single, ByVal DietMEngConc As Single, ByVal AA_Tissue() As Single)
        BadInputs = ""
        Me.IsDairyBreed = IsDairyBreed
        Me.MSBW = MSBW
        Me.FBW = FBW
        Me.EquivEBW = EquivEBW
        Me.EquivSBW = EquivSBW
        Me.EBG = EBG
        Me.SWG = SWG
        Me.ADG = ADG
        Me.DaysSinceCalving = DaysSinceCalving
        Me.DaysPreg = DaysPreg
        Me.DietNEgConc = DietNEgConc
        Me.DietMEngConc = DietMEngConc
        Dim X As AA
        For X = AA.MET To AA.TRP
            Me.AA_Tissue(X) = AA_Tissue(X)
            Me.AA_Tissue(X) = AA_Tissue(X)
        Next X
        ' Prefixes the collected entries and cuts the final ", " with Left. For example, one bad
        ' FBW gives "Incorrect Growth Inputs:  FBW = -1 (Minimum Value = 0)" followed by a
        ' newline.
        If BadInputs <> "" Then
            BadInputs = "Incorrect Growth Inputs:  " & BadInputs
            BadInputs = Microsoft.VisualBasic.Left(BadInputs, BadInputs.Length - 2) & vbNewLine
            Throw New System.ApplicationException(BadInputs)
        End If
    End Sub


    ''' <summary>
    ''' Copies the source's input values straight into the backing fields, without passing them
    ''' through the setters. Outputs are not copied, so the new object reports 0 for every output
    ''' until its own Evaluate. Amino acid slots outside AA.MET through AA.TRP stay 0.
    ''' </summary>
    Public Sub New(ByVal ExistingGrowth As clsGrowth)
        BadInputs = ""
        With ExistingGrowth
            Me._IsDairyBreed = .IsDairyBreed
            Me._MSBW = .MSBW
            Me._FBW = .FBW
            Me._EquivEBW = .EquivEBW
            Me._EquivSBW = .EquivSBW
            Me._EBG = .EBG
            Me._SWG = .SWG
            Me._ADG = .ADG
            Me._DaysSinceCalving = .DaysSinceCalving
            Me._DaysPreg = .DaysPreg
            Me._DietNEgConc = .DietNEgConc
            Me._DietMEngConc = .DietMEngConc
            Dim X As AA
            For X = AA.MET To AA.TRP
                Me._AA_Tissue(X) = .AA_Tissue(X)
                Me._AA_Tissue(X) = .AA_Tissue(X)
            Next X
        End With
        If BadInputs <> "" Then
            BadInputs = "Incorrect Growth Inputs:  " & BadInputs
            BadInputs = Microsoft.VisualBasic.Left(BadInputs, BadInputs.Length - 2) & vbNewLine
            Throw New System.ApplicationException(BadInputs)
        End If
    End Sub
#End Region


#Region "Update & Evaluate"
    ''' <summary>
    ''' Same steps as the first constructor, but on an existing object. When it throws, the inputs
    ''' that passed are already stored and the rejected ones keep their old values. Outputs are not
    ''' recalculated, so Evaluate must follow.
    ''' </summary>
    Public Sub Update(ByVal IsDairyBreed As Boolean, ByVal MSBW As Single, ByVal FBW As Single, ByVal EquivEBW As Single, ByVal EquivSBW As Single, ByVal EBG As Single, ByVal SWG As Single, ByVal ADG As Single, ByVal DaysSinceCalving As Integer, ByVal DaysPreg As Integer, ByVal DietNEgConc As Single, ByVal DietMEngConc As Single, ByVal AA_Tissue() As Single)
        BadInputs = ""
        Me.IsDairyBreed = IsDairyBreed
        Me.MSBW = MSBW
        Me.FBW = FBW
        Me.EquivEBW = EquivEBW
        Me.EquivSBW = EquivSBW
        Me.EBG = EBG
        Me.SWG = SWG
        Me.ADG = ADG
        Me.DaysSinceCalving = DaysSinceCalving
        Me.DaysPreg = DaysPreg
        Me.DietNEgConc = DietNEgConc
        Me.DietMEngConc = DietMEngConc
        Dim X As AA
        For X = AA.MET To AA.TRP
            Me.AA_Tissue(X) = AA_Tissue(X)
            Me.AA_Tissue(X) = AA_Tissue(X)
        Next X
        If BadInputs <> "" Then
            BadInputs = "Incorrect Growth Inputs:  " & BadInputs
            BadInputs = Microsoft.VisualBasic.Left(BadInputs, BadInputs.Length - 2) & vbNewLine
            Throw New System.ApplicationException(BadInputs)
        End If
    End Sub


    ''' <summary>
    ''' Range limits shared by the setters and the error text; both ends are inclusive, and every
    ''' input allows 0 to 10,000,000. The day limits are Single values compared against Integer
    ''' inputs.
    ''' </summary>
    Private MSBW_MIN As Single = 0.0
    Private MSBW_MAX As Single = 10000000.0
    Private FBW_MIN As Single = 0.0
    Private FBW_MAX As Single = 10000000.0
    Private EquivEBW_MIN As Single = 0.0
    Private EquivEBW_MAX As Single = 10000000.0
    Private EquivSBW_MIN As Single = 0.0
    Private EquivSBW_MAX As Single = 10000000.0
    Private EBG_MIN As Single = 0.0
    Private EBG_MAX As Single = 10000000.0
    Private SWG_MIN As Single = 0.0
    Private SWG_MAX As Single = 10000000.0
    Private ADG_MIN As Single = 0.0
    Private ADG_MAX As Single = 10000000.0
    Private DaysSinceCalving_MIN As Single = 0.0
    Private DaysSinceCalving_MAX As Single = 10000000.0
    Private DaysPreg_MIN As Single = 0.0
    Private DaysPreg_MAX As Single = 10000000.0
    Private DietNEgConc_MIN As Single = 0.0
    Private DietNEgConc_MAX As Single = 10000000.0
    Private DietMEngConc_MIN As Single = 0.0
    Private DietMEngConc_MAX As Single = 10000000.0
    Private AA_Tissue_MIN As Single = 0.0
    Private AA_Tissue_MAX As Single = 10000000.0

    ''' <summary>
    ''' Statement order matters because each step reads fields set earlier in this method: RE before
    ''' MEng_Req, NP_Req and NP_to_MP before MP_Req, and MP_Req and NP_Req before the
    ''' protein-concentration and amino acid values. The whole method reads only the input fields
    ''' and overwrites every output field.
    ''' </summary>
    Public Sub Evaluate()
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '7JUL2014 - ADG Holes
        'Growth (NRC 1996) 
        If _EquivEBW >= 0 And _EBG >= 0 Then
            ' Negative bases are kept out of Math.Pow, which returns NaN for these fractional
            ' exponents. Example: EquivEBW = 400 and EBG = 1 gives 0.0635 * 89.44 * 1 ≈ 5.68.
            _RE_wo_Mammogenesis = 0.0635 * Math.Pow(_EquivEBW, 0.75) * Math.Pow(_EBG, 1.097)
        Else
            _RE_wo_Mammogenesis = 0
        End If

        'Growth with Mammogenesis
        If IsDairyBreed Then
            ' And binds tighter than Or, so this reads DaysPreg > 259 Or (DaysSinceCalving from 1
            ' to 20). DaysPreg = 100 with DaysSinceCalving = 10 qualifies, but DaysSinceCalving =
            ' 0 does not.
            If _DaysPreg > 259 Or _DaysSinceCalving > 0 And _DaysSinceCalving < 21 Then
                _RE_Mammogenesis = 1
            Else
                _RE_Mammogenesis = 0
            End If
        Else
            _RE_Mammogenesis = 0
        End If
        _RE = _RE_wo_Mammogenesis + _RE_Mammogenesis
        'End _ADG holes
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        'Maintenance Efficiency of Use of ME for Gain (kg)
        If _DietMEngConc > 0 Then
            ' Example: DietNEgConc = 1.0 and DietMEngConc = 2.0 give kg = 0.5; with RE = 5.68 the
            ' next step gives MEng_Req = 11.36.
            _kg = _DietNEgConc / _DietMEngConc
        Else
            _kg = 0
        End If

        'ME for Gain (MEg) Requirements
        If _kg > 0 Then
            _MEng_Req = _RE / _kg
        Else
            _MEng_Req = 0
        End If

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '7JUL2014 - SWG Holes
        'NEP after Bell & Ferrell (1+.1*NP_intol)*(SwG*(281-29.4*(RE/SwG)))
        If _SWG > 0 Then
            'NEP NO X1.6 (This is for epithelia of growing animals)
            _NP_Req_wo_Mammogenesis = _SWG * (268 - (29.4 * (_RE_wo_Mammogenesis / _SWG)))
            ' The net protein value computed just above simplifies to 268 * SWG - 29.4 *
            ' RE_wo_Mammogenesis. Example: SWG = 1 and RE_wo_Mammogenesis = 5.68 give 268 - 167.0
            ' ≈ 101.0, and FractionalNP_Req = 101.0 / 1000 ≈ 0.101.
            _FractionalNP_Req = _NP_Req_wo_Mammogenesis / (_SWG * 1000)
        Else
            _NP_Req_wo_Mammogenesis = 0
            _FractionalNP_Req = 0
        End If

        If IsDairyBreed Then
            ' Same test as for RE_Mammogenesis, with the same And-before-Or reading.
            If _DaysPreg > 259 Or _DaysSinceCalving > 0 And _DaysSinceCalving < 21 Then
                _NP_Req_Mammogenesis = 80
            Else
                _NP_Req_Mammogenesis = 0
            End If
        Else
            _NP_Req_Mammogenesis = 0
        End If

        _NP_Req = _NP_Req_wo_Mammogenesis + _NP_Req_Mammogenesis

        'NP to MP Efficiency of Use After NASEM 2021 (7AUG2024)
        If _EquivSBW > 478 Then
            ' The constant equals the linear formula at 478 (0.834 - 478 * 0.00114 = 0.28908), so
            ' the efficiency is continuous there. Example: EquivSBW = 300 gives 0.834 - 0.342 =
            ' 0.492.
            _NP_to_MP = 0.28908
        Else
            _NP_to_MP = 0.834 - _EquivSBW * 0.00114
        End If

        'MP Requirements
        If _NP_to_MP > 0 Then
            ' Example: NP_Req = 101.0 and NP_to_MP = 0.492 give MP_Req ≈ 205.3.
            _MP_Req = _NP_Req / _NP_to_MP
        Else
            _MP_Req = 0
        End If
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        If _MP_Req > 0 Then
            ' Example: ADG = 1 with MP_Req = 205.3 gives 1 / 0.2053 ≈ 4.87.
            _ProteinInGainConc = _ADG / (_MP_Req / 1000)
        Else
            _ProteinInGainConc = 0
        End If

        'Animo Acids (Enhanced NRC 2001) (4J14 - Based on Chalupa and Sniffen 1993)
        Dim AAi As AA
        For AAi = AA.MET To AA.TRP
            ' Net need is total net protein, mammogenesis included, times the tissue factor; the
            ' absorbed need divides that by the same protein efficiency used for MP_Req.
            _Net_AA_Req(AAi) = _NP_Req * _AA_Tissue(AAi)
            If _NP_to_MP > 0 Then
                _Abs_AA_Req(AAi) = _Net_AA_Req(AAi) / _NP_to_MP
            Else
                _Abs_AA_Req(AAi) = 0
            End If
        Next

        'Initialize Mineral Requirements (* SWG/0.96 to convert to Whole Body Growth)

        If _IsDairyBreed = True Then
            ' Converts MSBW by dividing by 0.96. Each mineral is then multiplied by SWG / 0.96, so
            ' SWG = 0.96 gives a factor of exactly 1.
            Dim TBW As Single = _MSBW / 0.96

            '(NRC 2001)
            _Ca_Req = 9.83 * Math.Pow(TBW, 0.22) * Math.Pow(_FBW, -0.22) * (_SWG / 0.96)
            ' Example: MSBW = 600 gives TBW = 625. With FBW = 300 and SWG = 0.96, (625/300)^0.22 ≈
            ' 1.175, so Ca ≈ 9.83 * 1.175 ≈ 11.55 and P ≈ 1.2 + 4.635 * 1.175 ≈ 6.65.
            _P_Req = (1.2 + (4.635 * Math.Pow(TBW, 0.22) * Math.Pow(_FBW, -0.22))) * (_SWG / 0.96)
            _Mg_Req = 0.45 * (_SWG / 0.96)
            ' The NASEM set below uses 2.5 here instead of 1.6.
            _K_Req = 1.6 * (_SWG / 0.96)       '(NRC 2001)
            _S_Req = 0
            _Na_Req = 1.4 * (_SWG / 0.96)
            _Cl_Req = 1.0 * (_SWG / 0.96)         '0.8 - NRC 2005 1.0 - NRC 2001
            _Fe_Req = 34.0 * (_SWG / 0.96)
            _Zn_Req = 24.0 * (_SWG / 0.96)
            ' The NASEM set below uses 2.0 here instead of 1.15.
            _Cu_Req = 1.15 * (_SWG / 0.96)
            _Mn_Req = 0.7 * (_SWG / 0.96)
            _Se_Req = 0
            _Co_Req = 0
            _I_Req = 0
            _VitA_Req = 0
            _VitD_Req = 0
            _VitE_Req = 0

            'NASEM (2001)
            '(NRC 2001)
            _Ca_Req_NASEM = 9.83 * Math.Pow(TBW, 0.22) * Math.Pow(_FBW, -0.22) * (_SWG / 0.96)
            ' Repeats the Ca and P equations above, so the two Ca values and the two P values
            ' always match.
            _P_Req_NASEM = (1.2 + (4.635 * Math.Pow(TBW, 0.22) * Math.Pow(_FBW, -0.22))) * (_SWG / 0.96)
            _Mg_Req_NASEM = 0.45 * (_SWG / 0.96)
            _K_Req_NASEM = 2.5 * (_SWG / 0.96)       '(NRC 2001)
            _S_Req_NASEM = 0
            _Na_Req_NASEM = 1.4 * (_SWG / 0.96)
            _Cl_Req_NASEM = 1.0 * (_SWG / 0.96)         '0.8 - NRC 2005 1.0 - NRC 2001
            _Fe_Req_NASEM = 34.0 * (_SWG / 0.96)
            _Zn_Req_NASEM = 24.0 * (_SWG / 0.96)
            _Cu_Req_NASEM = 2.0 * (_SWG / 0.96)
            _Mn_Req_NASEM = 0.7 * (_SWG / 0.96)
            _Se_Req_NASEM = 0
            _Co_Req_NASEM = 0
            _I_Req_NASEM = 0
            _VitA_Req_NASEM = 0
            _VitD_Req_NASEM = 0
            _VitE_Req_NASEM = 0
        Else
            '(NRC 2000 Sheep Eq. 9-30)
            _Ca_Req = 0.071 * (_NP_Req_wo_Mammogenesis) / 0.50
            ' Ca and P come from net protein without mammogenesis, not from SWG. Example:
            ' NP_Req_wo_Mammogenesis = 101 gives Ca = 0.071 * 101 / 0.50 ≈ 14.34 and P = 0.045 *
            ' 101 / 0.68 ≈ 6.68; a negative net protein makes both negative.
            _P_Req = 0.045 * (_NP_Req_wo_Mammogenesis) / 0.68
            _Mg_Req = 0
            _K_Req = 0
            _S_Req = 0
            _Na_Req = 0
            _Cl_Req = 0
            _Fe_Req = 0
            _Zn_Req = 0
            _Cu_Req = 0
            _Mn_Req = 0
            _Se_Req = 0
            _Co_Req = 0
            _I_Req = 0
            _VitA_Req = 0
            _VitD_Req = 0
            _VitE_Req = 0

            'NASEM (2021)
            _Ca_Req_NASEM = 0
            ' No non-dairy equation is applied to the NASEM outputs; every one of them is set to 0
            ' so that no value from an earlier dairy evaluation remains.
            _P_Req_NASEM = 0
            _Mg_Req_NASEM = 0
            _K_Req_NASEM = 0
            _S_Req_NASEM = 0
            _Na_Req_NASEM = 0
            _Cl_Req_NASEM = 0
            _Fe_Req_NASEM = 0
            _Zn_Req_NASEM = 0
            _Cu_Req_NASEM = 0
            _Mn_Req_NASEM = 0
            _Se_Req_NASEM = 0
            _Co_Req_NASEM = 0
            _I_Req_NASEM = 0
            _VitA_Req_NASEM = 0
            _VitD_Req_NASEM = 0
            _VitE_Req_NASEM = 0
        End If

    End Sub
#End Region

End Class
