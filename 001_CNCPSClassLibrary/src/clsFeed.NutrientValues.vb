' Holds a feed's nutrient inputs as Single properties over private backing fields. Each property
' has its own closed range, and a setter that gets a value outside it throws ApplicationException
' before assigning, so the earlier value is kept. Most getters simply return their field. NDIP_DM,
' ADIP_DM and Lignin_DM store nothing of their own: they scale NDIP, ADIP and Lignin by the
' current CP or NDF, so CP and NDF must be set before these setters run. Prot_B3_kd follows
' CHO_B3_kd whenever Forage is positive. The Fat_ID getter computes a weighted digestibility from
' the fatty-acid profile and its per-acid digestibilities instead of returning its field.
Partial Public Class clsFeed
#Region " Public Variables "
#Region " Composition "
    ''' <summary>
    ''' Typical setter: the range is inclusive at both ends, so 0 and 100 are stored and 100.01 or
    ''' -0.01 throw. A NaN input fails both comparisons, so it is rejected too. Nothing checks this
    ''' value against any other property.
    ''' </summary>
    Public Property SP() As Single
        Get
            Return _SP
        End Get
        Set(ByVal value As Single)
            ' The non-short-circuit And evaluates both comparisons. Neither comparison has side
            ' effects, so the result equals what AndAlso would give.
            If value >= 0 And value <= 100 Then
                _SP = value
            Else
                ' Every setter in this class throws the same exception type, and only the message
                ' text says which property failed. Code that catches these errors has to read
                ' Message to tell them apart.
                Throw New ApplicationException("Invalid SP Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Composition values are checked one at a time, so their total is never limited: Sugar 60 and
    ''' Starch 60 are both accepted.
    ''' </summary>
    Public Property NPN() As Single
        Get
            Return _NPN
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _NPN = value
            Else
                Throw New ApplicationException("Invalid NPN Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The same field backs ADIP_DM. Setting either property changes what the other returns.
    ''' </summary>
    Public Property ADIP() As Single
        Get
            Return _ADIP
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _ADIP = value
            Else
                Throw New ApplicationException("Invalid ADIP Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The same field backs NDIP_DM. This setter stores the value as given, while NDIP_DM divides
    ''' its input by CP before storing.
    ''' </summary>
    Public Property NDIP() As Single
        Get
            Return _NDIP
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _NDIP = value
            Else
                Throw New ApplicationException("Invalid NDIP Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The acid properties (Acetic, Propionic, Butyric, Lactic, OtherOas) each accept 0 to 100 on
    ''' their own. No shared total is enforced among them.
    ''' </summary>
    Public Property Acetic() As Single
        Get
            Return _Acetic
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Acetic = value
            Else
                Throw New ApplicationException("Invalid Acetic Value")
            End If
        End Set
    End Property
    Public Property Propionic() As Single
        Get
            Return _Propionic
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Propionic = value
            Else
                Throw New ApplicationException("Invalid Propionic Value")
            End If
        End Set
    End Property
    Public Property Butyric() As Single
        Get
            Return _Butyric
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Butyric = value
            Else
                Throw New ApplicationException("Invalid Butyric Value")
            End If
        End Set
    End Property
    Public Property Lactic() As Single
        Get
            Return _Lactic
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Lactic = value
            Else
                Throw New ApplicationException("Invalid Lactic Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' OtherOas uses the same 0 to 100 check as the other acids. It is not computed from them.
    ''' </summary>
    Public Property OtherOas() As Single
        Get
            Return _OtherOas
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _OtherOas = value
            Else
                Throw New ApplicationException("Invalid OtherOas Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Sugar and Starch are independent fields with the same inclusive range.
    ''' </summary>
    Public Property Sugar() As Single
        Get
            Return _Sugar
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Sugar = value
            Else
                Throw New ApplicationException("Invalid Sugar Value")
            End If
        End Set
    End Property
    Public Property Starch() As Single
        Get
            Return _Starch
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Starch = value
            Else
                Throw New ApplicationException("Invalid Starch Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' ADF is not compared with NDF, so an ADF above NDF is accepted.
    ''' </summary>
    Public Property ADF() As Single
        Get
            Return _ADF
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _ADF = value
            Else
                Throw New ApplicationException("Invalid ADF Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Lignin_DM reads and writes through this field. The NDF in place when Lignin_DM is assigned
    ''' fixes the stored Lignin. Changing NDF later changes what Lignin_DM returns but leaves Lignin
    ''' as it is.
    ''' </summary>
    Public Property NDF() As Single
        Get
            Return _NDF
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _NDF = value
            Else
                Throw New ApplicationException("Invalid NDF Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' peNDF is validated on its own and is not checked against NDF.
    ''' </summary>
    Public Property peNDF() As Single
        Get
            Return _peNDF
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _peNDF = value
            Else
                Throw New ApplicationException("Invalid peNDF Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Lignin_DM reads this value as a share of NDF: it multiplies the value by NDF/100.
    ''' </summary>
    Public Property Lignin() As Single
        Get
            Return _Lignin
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Lignin = value
            Else
                Throw New ApplicationException("Invalid Lignin Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Ash accepts 0 to 100. Ash_ID is a separate property with the same range.
    ''' </summary>
    Public Property Ash() As Single
        Get
            Return _Ash
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Ash = value
            Else
                Throw New ApplicationException("Invalid Ash Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Derived from NDIP and CP, with no field of its own: NDIP 30 and CP 20 give 30 * 0.2 = 6.
    ''' </summary>
    Public Property NDIP_DM() As Single
        Get
            Return _NDIP * (_CP / 100)
        End Get
        Set(ByVal value As Single)
            ' Only the incoming value is range-checked, not the result of the division. With CP
            ' 20, an input of 25 stores 25 / 0.2 = 125 into the NDIP field, bypassing the NDIP
            ' setter's own check.
            If value >= 0 And value <= 100 Then
                ' CP is read at the moment of the call, so CP must be set first. When CP is 0, the
                ' Single division gives infinity, or NaN if the value is also 0, and that result
                ' is stored.
                _NDIP = value / (_CP / 100)
            Else
                ' The message is the same one the NDIP setter uses, so a caller cannot tell from
                ' it which property was assigned.
                Throw New ApplicationException("Invalid NDIP Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Derived from ADIP scaled by CP: ADIP 10 and CP 15 read as 1.5. Writing 1.5 back with CP
    ''' still 15 stores 10 again.
    ''' </summary>
    Public Property ADIP_DM() As Single
        Get
            Return _ADIP * (_CP / 100)
        End Get
        Set(ByVal value As Single)
            ' As with NDIP_DM, only the input is checked. With CP 10, an input of 50 stores 500 in
            ' the ADIP field.
            If value >= 0 And value <= 100 Then
                _ADIP = value / (_CP / 100)
            Else
                Throw New ApplicationException("Invalid ADIP Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Derived from Lignin scaled by NDF: Lignin 10 and NDF 40 read as 4.
    ''' </summary>
    Public Property Lignin_DM() As Single
        Get
            Return _Lignin * (_NDF / 100)
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                ' Divides by the current NDF/100, so NDF must be set first. An NDF of 0 gives
                ' infinity, or NaN for a 0 input, and the result is stored without a further
                ' check.
                _Lignin = value / (_NDF / 100)
            Else
                Throw New ApplicationException("Invalid Lignin Value")
            End If
        End Set
    End Property
#End Region
#Region " Amino Acids "
    ''' <summary>
    ''' Validated 0 to 100 like the amino-acid fields that follow. Its value is not used anywhere in
    ''' this code.
    ''' </summary>
    Public Property L1_RUP_1X() As Single
        Get
            Return _L1_RUP_1X
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _L1_RUP_1X = value
            Else
                Throw New ApplicationException("Invalid L1_RUP_1X Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The amino-acid fields from Met to Trp share the 0 to 100 range and are independent. No total
    ''' across them is enforced.
    ''' </summary>
    Public Property Met() As Single
        Get
            Return _Met
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Met = value
            Else
                Throw New ApplicationException("Invalid Met Value")
            End If
        End Set
    End Property
    Public Property Lys() As Single
        Get
            Return _Lys
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Lys = value
            Else
                Throw New ApplicationException("Invalid Lys Value")
            End If
        End Set
    End Property
    Public Property Arg() As Single
        Get
            Return _Arg
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Arg = value
            Else
                Throw New ApplicationException("Invalid Arg Value")
            End If
        End Set
    End Property
    Public Property Thr() As Single
        Get
            Return _Thr
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Thr = value
            Else
                Throw New ApplicationException("Invalid Thr Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Leu and the longer-named Leucine are separate fields with different ranges. Setting one does
    ''' not affect the other.
    ''' </summary>
    Public Property Leu() As Single
        Get
            Return _Leu
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Leu = value
            Else
                Throw New ApplicationException("Invalid Leu Value")
            End If
        End Set
    End Property
    Public Property Ile() As Single
        Get
            Return _Ile
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Ile = value
            Else
                Throw New ApplicationException("Invalid Ile Value")
            End If
        End Set
    End Property
    Public Property Val() As Single
        Get
            Return _Val
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Val = value
            Else
                Throw New ApplicationException("Invalid Val Value")
            End If
        End Set
    End Property
    Public Property His() As Single
        Get
            Return _His
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _His = value
            Else
                Throw New ApplicationException("Invalid His Value")
            End If
        End Set
    End Property
    Public Property Phe() As Single
        Get
            Return _Phe
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Phe = value
            Else
                Throw New ApplicationException("Invalid Phe Value")
            End If
        End Set
    End Property
    Public Property Trp() As Single
        Get
            Return _Trp
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Trp = value
            Else
                Throw New ApplicationException("Invalid Trp Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Range is 0 to 1, not 0 to 100: 0.5 is accepted and 1.5 throws, although Leu would accept
    ''' 1.5.
    ''' </summary>
    Public Property Leucine() As Single
        Get
            Return _Leucine
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Leucine = value
            Else
                Throw New ApplicationException("Invalid Leucine Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Isoleucine uses the 0 to 1 range. It is kept apart from Ile, which accepts up to 100.
    ''' </summary>
    Public Property Isoleucine() As Single
        Get
            Return _Isoleucine
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Isoleucine = value
            Else
                Throw New ApplicationException("Invalid Isoleucine Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Valine uses the 0 to 1 range. It is kept apart from Val, which accepts up to 100.
    ''' </summary>
    Public Property Valine() As Single
        Get
            Return _Valine
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Valine = value
            Else
                Throw New ApplicationException("Invalid Valine Value")
            End If
        End Set
    End Property
#End Region
#Region " Fatty Acids "
    ''' <summary>
    ''' EE and TFA_EE are each checked against 0 to 100. Nothing ties TFA_EE to EE.
    ''' </summary>
    Public Property EE() As Single
        Get
            Return _EE
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _EE = value
            Else
                Throw New ApplicationException("Invalid EE Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Fat_ID getter scales by a separate field, _TFA_DM, not by this property. Changing TFA_EE
    ''' alone does not change Fat_ID.
    ''' </summary>
    Public Property TFA_EE() As Single
        Get
            Return _TFA_EE
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _TFA_EE = value
            Else
                Throw New ApplicationException("Invalid TFA_EE Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fat_ID adds this value directly to both its digested and total sums, without scaling by
    ''' _TFA_DM. Its digested share is fixed at 0.98, and no property here can change that.
    ''' </summary>
    Public Property Glycerol() As Single
        Get
            Return _Glycerol
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Glycerol = value
            Else
                Throw New ApplicationException("Invalid Glycerol Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The fatty-acid fields C12_0 through C18_3 and OtherLipid form the profile that Fat_ID
    ''' weights. Each accepts 0 to 100 and nothing requires them to sum to 100.
    ''' </summary>
    Public Property C12_0() As Single
        Get
            Return _C12_0
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C12_0 = value
            Else
                Throw New ApplicationException("Invalid C12_0 Value")
            End If
        End Set
    End Property
    Public Property C14_0() As Single
        Get
            Return _C14_0
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C14_0 = value
            Else
                Throw New ApplicationException("Invalid C14_0 Value")
            End If
        End Set
    End Property
    Public Property C16_0() As Single
        Get
            Return _C16_0
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C16_0 = value
            Else
                Throw New ApplicationException("Invalid C16_0 Value")
            End If
        End Set
    End Property
    Public Property C16_1() As Single
        Get
            Return _C16_1
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C16_1 = value
            Else
                Throw New ApplicationException("Invalid C16_1 Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Each profile entry is paired with a matching _ID field. Fat_ID multiplies the two, so
    ''' leaving the _ID at 0 makes this acid count as wholly undigested.
    ''' </summary>
    Public Property C18_0() As Single
        Get
            Return _C18_0
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_0 = value
            Else
                Throw New ApplicationException("Invalid C18_0 Value")
            End If
        End Set
    End Property
    Public Property C18_1_Trans() As Single
        Get
            Return _C18_1_Trans
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_1_Trans = value
            Else
                Throw New ApplicationException("Invalid C18_1_Trans Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The cis and trans C18_1 forms are stored separately, and Fat_ID gives each its own
    ''' digestibility term.
    ''' </summary>
    Public Property C18_1_Cis() As Single
        Get
            Return _C18_1_Cis
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_1_Cis = value
            Else
                Throw New ApplicationException("Invalid C18_1_Cis Value")
            End If
        End Set
    End Property
    Public Property C18_2() As Single
        Get
            Return _C18_2
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_2 = value
            Else
                Throw New ApplicationException("Invalid C18_2 Value")
            End If
        End Set
    End Property
    Public Property C18_3() As Single
        Get
            Return _C18_3
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_3 = value
            Else
                Throw New ApplicationException("Invalid C18_3 Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' OtherLipid enters Fat_ID the same way as the named acids, weighted by OtherLipid_ID.
    ''' </summary>
    Public Property OtherLipid() As Single
        Get
            Return _OtherLipid
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _OtherLipid = value
            Else
                Throw New ApplicationException("Invalid OtherLipid Value")
            End If
        End Set
    End Property
#End Region
#Region " Minerals "
    ''' <summary>
    ''' The mineral amounts from Ca through Cl accept 0 to 100. Their _BioAvail counterparts use 0
    ''' to 1.
    ''' </summary>
    Public Property Ca() As Single
        Get
            Return _Ca
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Ca = value
            Else
                Throw New ApplicationException("Invalid Ca Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' P is validated 0 to 100 like Ca. Its bioavailability is held separately in P_BioAvail.
    ''' </summary>
    Public Property P() As Single
        Get
            Return _P
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _P = value
            Else
                Throw New ApplicationException("Invalid P Value")
            End If
        End Set
    End Property
    Public Property Mg() As Single
        Get
            Return _Mg
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Mg = value
            Else
                Throw New ApplicationException("Invalid Mg Value")
            End If
        End Set
    End Property
    Public Property K() As Single
        Get
            Return _K
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _K = value
            Else
                Throw New ApplicationException("Invalid K Value")
            End If
        End Set
    End Property
    Public Property S() As Single
        Get
            Return _S
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _S = value
            Else
                Throw New ApplicationException("Invalid S Value")
            End If
        End Set
    End Property
    Public Property Na() As Single
        Get
            Return _Na
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Na = value
            Else
                Throw New ApplicationException("Invalid Na Value")
            End If
        End Set
    End Property
    Public Property Cl() As Single
        Get
            Return _Cl
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Cl = value
            Else
                Throw New ApplicationException("Invalid Cl Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fe and the minerals after it accept 0 to 999999 instead of 0 to 100: 999999 is stored and
    ''' 1000000 throws.
    ''' </summary>
    Public Property Fe() As Single
        Get
            Return _Fe
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _Fe = value
            Else
                Throw New ApplicationException("Invalid Fe Value")
            End If
        End Set
    End Property
    Public Property Zn() As Single
        Get
            Return _Zn
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _Zn = value
            Else
                Throw New ApplicationException("Invalid Zn Value")
            End If
        End Set
    End Property
    Public Property Cu() As Single
        Get
            Return _Cu
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _Cu = value
            Else
                Throw New ApplicationException("Invalid Cu Value")
            End If
        End Set
    End Property
    Public Property Mn() As Single
        Get
            Return _Mn
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _Mn = value
            Else
                Throw New ApplicationException("Invalid Mn Value")
            End If
        End Set
    End Property
    Public Property Se() As Single
        Get
            Return _Se
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _Se = value
            Else
                Throw New ApplicationException("Invalid Se Value")
            End If
        End Set
    End Property
    Public Property Co() As Single
        Get
            Return _Co
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _Co = value
            Else
                Throw New ApplicationException("Invalid Co Value")
            End If
        End Set
    End Property
    Public Property I() As Single
        Get
            Return _I
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _I = value
            Else
                Throw New ApplicationException("Invalid I Value")
            End If
        End Set
    End Property
#End Region
#Region " Vitamins "
    ''' <summary>
    ''' VitA and VitD share the 0 to 999999 range.
    ''' </summary>
    Public Property VitA() As Single
        Get
            Return _VitA
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _VitA = value
            Else
                Throw New ApplicationException("Invalid VitA Value")
            End If
        End Set
    End Property
    Public Property VitD() As Single
        Get
            Return _VitD
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 999999 Then
                _VitD = value
            Else
                Throw New ApplicationException("Invalid VitD Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' VitE's upper bound is 1000000, one above VitA and VitD. So 1000000 is accepted here but
    ''' rejected by those two.
    ''' </summary>
    Public Property VitE() As Single
        Get
            Return _VitE
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1000000 Then
                _VitE = value
            Else
                Throw New ApplicationException("Invalid VitE Value")
            End If
        End Set
    End Property
#End Region
#Region " Digestion Kinetics "
    ''' <summary>
    ''' Both bounds are 0, so zero is the only accepted value and any positive rate throws.
    ''' </summary>
    Public Property CHO_A1_kd() As Single
        Get
            Return _CHO_A1_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 0 Then
                _CHO_A1_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_A1_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' CHO_A2_kd and CHO_A3_kd accept 0 to 10.
    ''' </summary>
    Public Property CHO_A2_kd() As Single
        Get
            Return _CHO_A2_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 10 Then
                _CHO_A2_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_A2_kd Value")
            End If
        End Set
    End Property
    Public Property CHO_A3_kd() As Single
        Get
            Return _CHO_A3_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 10 Then
                _CHO_A3_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_A3_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' CHO_A4_kd accepts up to 500, far wider than the other A fractions.
    ''' </summary>
    Public Property CHO_A4_kd() As Single
        Get
            Return _CHO_A4_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 500 Then
                _CHO_A4_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_A4_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' CHO_B1_kd and CHO_B2_kd accept 0 to 75.
    ''' </summary>
    Public Property CHO_B1_kd() As Single
        Get
            Return _CHO_B1_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 75 Then
                _CHO_B1_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_B1_kd Value")
            End If
        End Set
    End Property
    Public Property CHO_B2_kd() As Single
        Get
            Return _CHO_B2_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 75 Then
                _CHO_B2_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_B2_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Accepts 0 to 50. This field is also what Prot_B3_kd returns and copies while Forage is
    ''' positive, so changing it changes that property too.
    ''' </summary>
    Public Property CHO_B3_kd() As Single
        Get
            Return _CHO_B3_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 50 Then
                _CHO_B3_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_B3_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Zero is the only accepted value, as with CHO_A1_kd.
    ''' </summary>
    Public Property CHO_C_kd() As Single
        Get
            Return _CHO_C_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 0 Then
                _CHO_C_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_C_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Accepts up to 100000, the widest rate range in this class.
    ''' </summary>
    Public Property Prot_A_kd() As Single
        Get
            Return _Prot_A_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100000 Then
                _Prot_A_kd = value
            Else
                Throw New ApplicationException("Invalid Prot_A_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Prot_B1_kd accepts up to 500 and Prot_B2_kd up to 25.
    ''' </summary>
    Public Property Prot_B1_kd() As Single
        Get
            Return _Prot_B1_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 500 Then
                _Prot_B1_kd = value
            Else
                Throw New ApplicationException("Invalid Prot_B1_kd Value")
            End If
        End Set
    End Property
    Public Property Prot_B2_kd() As Single
        Get
            Return _Prot_B2_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 25 Then
                _Prot_B2_kd = value
            Else
                Throw New ApplicationException("Invalid Prot_B2_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Which field this property reads depends on Forage at the moment of the call. The same object
    ''' can return different values before and after Forage changes, with no write to this property
    ''' in between.
    ''' </summary>
    Public Property Prot_B3_kd() As Single
        Get
            ' A Forage above 0 makes the getter return CHO_B3_kd. At 0 or below, it returns this
            ' property's own field.
            If Me.Forage > 0 Then 'use carbohydrate
                Return _CHO_B3_kd
            Else
                Return _Prot_B3_kd
            End If
        End Get
        Set(ByVal value As Single)
            ' While Forage is positive, the assigned value is ignored and never range-checked:
            ' with CHO_B3_kd 4, assigning 99 raises no error and stores 4. The copy is taken at
            ' assignment time, so later edits to CHO_B3_kd are not reflected in the stored field.
            If Me.Forage > 0 Then 'use carbohydrate
                _Prot_B3_kd = _CHO_B3_kd
            Else
                ' The 0 to 50 check applies only when Forage is 0 or below.
                If value >= 0 And value <= 50 Then
                    _Prot_B3_kd = value
                Else
                    Throw New ApplicationException("Invalid Prot_B3_kd Value")
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Zero is the only accepted value, matching CHO_C_kd.
    ''' </summary>
    Public Property Prot_C_kd() As Single
        Get
            Return _Prot_C_kd
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 0 Then
                _Prot_C_kd = value
            Else
                Throw New ApplicationException("Invalid Prot_C_kd Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Accepts 0 to 1000.
    ''' </summary>
    Public Property LipolysisRate() As Single
        Get
            Return _LipolysisRate
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1000 Then
                _LipolysisRate = value
            Else
                Throw New ApplicationException("Invalid LipolysisRate Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same 0 to 100 range as the composition fields.
    ''' </summary>
    Public Property AdjFactor() As Single
        Get
            Return _AdjFactor
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _AdjFactor = value
            Else
                Throw New ApplicationException("Invalid AdjFactor Value")
            End If
        End Set
    End Property
#End Region
#Region " Digestibilities "
    ''' <summary>
    ''' The carbohydrate and protein digestibility fields accept 0 to 100, except the two C
    ''' fractions.
    ''' </summary>
    Public Property CHO_A1_ID() As Single
        Get
            Return _CHO_A1_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _CHO_A1_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_A1_ID Value")
            End If
        End Set
    End Property
    Public Property CHO_A2_ID() As Single
        Get
            Return _CHO_A2_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _CHO_A2_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_A2_ID Value")
            End If
        End Set
    End Property
    Public Property CHO_A3_ID() As Single
        Get
            Return _CHO_A3_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _CHO_A3_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_A3_ID Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same 0 to 100 range as the other A fractions, even though CHO_A4_kd allows a much higher
    ''' rate.
    ''' </summary>
    Public Property CHO_A4_ID() As Single
        Get
            Return _CHO_A4_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _CHO_A4_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_A4_ID Value")
            End If
        End Set
    End Property
    Public Property CHO_B1_ID() As Single
        Get
            Return _CHO_B1_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _CHO_B1_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_B1_ID Value")
            End If
        End Set
    End Property
    Public Property CHO_B2_ID() As Single
        Get
            Return _CHO_B2_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _CHO_B2_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_B2_ID Value")
            End If
        End Set
    End Property
    Public Property CHO_B3_ID() As Single
        Get
            Return _CHO_B3_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _CHO_B3_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_B3_ID Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Both bounds are 0, so zero is the only accepted digestibility here.
    ''' </summary>
    Public Property CHO_C_ID() As Single
        Get
            Return _CHO_C_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 0 Then
                _CHO_C_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_C_ID Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The protein digestibilities A through B3 accept 0 to 100.
    ''' </summary>
    Public Property Prot_A_ID() As Single
        Get
            Return _Prot_A_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Prot_A_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_A_ID Value")
            End If
        End Set
    End Property
    Public Property Prot_B1_ID() As Single
        Get
            Return _Prot_B1_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Prot_B1_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_B1_ID Value")
            End If
        End Set
    End Property
    Public Property Prot_B2_ID() As Single
        Get
            Return _Prot_B2_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Prot_B2_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_B2_ID Value")
            End If
        End Set
    End Property
    Public Property Prot_B3_ID() As Single
        Get
            Return _Prot_B3_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Prot_B3_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_B3_ID Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Zero is the only accepted value, matching CHO_C_ID.
    ''' </summary>
    Public Property Prot_C_ID() As Single
        Get
            Return _Prot_C_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 0 Then
                _Prot_C_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_C_ID Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter ignores the stored field. It weights each profile entry by _TFA_DM/100 and by its
    ''' own digestibility/100, adds glycerol at 0.98 and pigment at 0, and divides by the same sum
    ''' taken without digestibilities. The 0.98 literal makes the sum Double, which CSng converts
    ''' back.
    ''' </summary>
    Public Property Fat_ID() As Single
        Get
            'starts with TFA
            'the EE fatty acids (C12_0 - C18:3, other lipid) are directly specified as % of TFA, provided also on a DM basis for reporting purposes (user doesn't need to enter these numbers)
            'glycerol is also a component of TFA, but ID is assumed to be 0.98, FA that have undergone hydrolysis but glycerol not absorbed
            'also check glycerol is 0 if necessary (the literature suggests a 1:1 reaction, but I'm against this, f(enzyme activity/chem conditions, type/amt substrate available)
            'other digestible components of TFA: Triglycerides, Phospholipids, Sphingolipids, Lipid Vitamins (A, D, E, K), Pigments
            'triglycerides - all decomposed to FA that are accounted for in the EE-FA; glycerol accounted for
            'phospholipids - most decomposed, contently - likely due to increased dissolved P suppling MOs needs
            'Lit for phospholipids: no discussion of lysing of glycerol, so the recommendation is to just take the amt absorbed (as EE or other OA production) and not worry about the "glycerol accounting"
            'Assume that fatty acids (EE) are not released from sphingolipids since assoc with biologic function of the membrane
            'Lipid Vitamins accounted for via VitA, VitD, VitE
            'Pigments - they're soluble and excreted in feces or catabolized
            Dim digested As Single = CSng(_C12_0 * (_TFA_DM / 100) * (_C12_0_ID / 100) + _C14_0 * (_TFA_DM / 100) * (_C14_0_ID / 100) + _C16_0 * (_TFA_DM / 100) * (_C16_0_ID / 100) + _C16_1 * (_TFA_DM / 100) * (_C16_1_ID / 100) + _C18_0 * (_TFA_DM / 100) * (_C18_0_ID / 100) + _C18_1_Trans * (_TFA_DM / 100) * (_C18_1_Trans_ID / 100) + _C18_1_Cis * (_TFA_DM / 100) * (_C18_1_Cis_ID / 100) + _C18_2 * (_TFA_DM / 100) * (_C18_2_ID / 100) + _C18_3 * (_TFA_DM / 100) * (_C18_3_ID / 100) + _OtherLipid * (_TFA_DM / 100) * (_OtherLipid_ID / 100) + _Glycerol * 0.98 + _Pigment * 0)
            ' Uses the same _TFA_DM weights as the digested sum, but without digestibility
            ' factors. Glycerol and _Pigment are added unscaled, so pigment raises the denominator
            ' while adding nothing to the numerator.
            Dim total As Single = _C12_0 * (_TFA_DM / 100) + _C14_0 * (_TFA_DM / 100) + _C16_0 * (_TFA_DM / 100) + _C16_1 * (_TFA_DM / 100) + _C18_0 * (_TFA_DM / 100) + _C18_1_Trans * (_TFA_DM / 100) + _C18_1_Cis * (_TFA_DM / 100) + _C18_2 * (_TFA_DM / 100) + _C18_3 * (_TFA_DM / 100) + _OtherLipid * (_TFA_DM / 100) + _Glycerol + _Pigment
            ' The guard returns 0 instead of dividing by zero. This happens when every profile
            ' entry is 0 or _TFA_DM is 0, and glycerol and pigment are also 0.
            If total > 0 Then
                ' With _TFA_DM 50, C16_0 60 at ID 80, and C18_0 40 at ID 50: digested = 24 + 10 =
                ' 34 and total = 30 + 20 = 50, giving 68.
                Return digested / total * 100
            Else
                Return 0
            End If
        End Get

        Set(ByVal value As Single)
            ' The setter validates and stores _Fat_ID, but the getter above does not read that
            ' field, so a read after a write returns the computed ratio.
            If value >= 0 And value <= 100 Then
                _Fat_ID = value
            Else
                Throw New ApplicationException("Invalid Fat_ID Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Accepts 0 to 100. Nothing in this code combines it with Ash.
    ''' </summary>
    Public Property Ash_ID() As Single
        Get
            Return _Ash_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _Ash_ID = value
            Else
                Throw New ApplicationException("Invalid Ash_ID Value")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Each per-acid digestibility is read by the Fat_ID getter as a percentage divided by 100, so
    ''' 80 counts as 0.8 of that acid digested.
    ''' </summary>
    Public Property C12_0_ID() As Single
        Get
            Return _C12_0_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C12_0_ID = value
            Else
                Throw New ApplicationException("Invalid C12_0_ID Value")
            End If
        End Set
    End Property
    Public Property C14_0_ID() As Single
        Get
            Return _C14_0_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C14_0_ID = value
            Else
                Throw New ApplicationException("Invalid C14_0_ID Value")
            End If
        End Set
    End Property
    Public Property C16_0_ID() As Single
        Get
            Return _C16_0_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C16_0_ID = value
            Else
                Throw New ApplicationException("Invalid C16_0_ID Value")
            End If
        End Set
    End Property
    Public Property C16_1_ID() As Single
        Get
            Return _C16_1_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C16_1_ID = value
            Else
                Throw New ApplicationException("Invalid C16_1_ID Value")
            End If
        End Set
    End Property
    Public Property C18_0_ID() As Single
        Get
            Return _C18_0_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_0_ID = value
            Else
                Throw New ApplicationException("Invalid C18_0_ID Value")
            End If
        End Set
    End Property
    Public Property C18_1_Trans_ID() As Single
        Get
            Return _C18_1_Trans_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_1_Trans_ID = value
            Else
                Throw New ApplicationException("Invalid C18_1_Trans_ID Value")
            End If
        End Set
    End Property
    Public Property C18_1_Cis_ID() As Single
        Get
            Return _C18_1_Cis_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_1_Cis_ID = value
            Else
                Throw New ApplicationException("Invalid C18_1_Cis_ID Value")
            End If
        End Set
    End Property
    Public Property C18_2_ID() As Single
        Get
            Return _C18_2_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_2_ID = value
            Else
                Throw New ApplicationException("Invalid C18_2_ID Value")
            End If
        End Set
    End Property
    Public Property C18_3_ID() As Single
        Get
            Return _C18_3_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _C18_3_ID = value
            Else
                Throw New ApplicationException("Invalid C18_3_ID Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' OtherLipid_ID weights OtherLipid in Fat_ID, just as the named-acid _ID fields do.
    ''' </summary>
    Public Property OtherLipid_ID() As Single
        Get
            Return _OtherLipid_ID
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                _OtherLipid_ID = value
            Else
                Throw New ApplicationException("Invalid OtherLipid_ID Value")
            End If
        End Set
    End Property

#End Region
#Region " Minerals "
    ''' <summary>
    ''' Bioavailability is a 0 to 1 fraction, not 0 to 100: 0.9 is accepted and 90 throws.
    ''' </summary>
    Public Property Ca_BioAvail() As Single
        Get
            Return _Ca_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Ca_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Ca_BioAvail Value")
            End If
        End Set
    End Property
    Public Property P_BioAvail() As Single
        Get
            Return _P_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _P_BioAvail = value
            Else
                Throw New ApplicationException("Invalid P_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Mg_BioAvail() As Single
        Get
            Return _Mg_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Mg_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Mg_BioAvail Value")
            End If
        End Set
    End Property
    Public Property K_BioAvail() As Single
        Get
            Return _K_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _K_BioAvail = value
            Else
                Throw New ApplicationException("Invalid K_BioAvail Value")
            End If
        End Set
    End Property
    Public Property S_BioAvail() As Single
        Get
            Return _S_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _S_BioAvail = value
            Else
                Throw New ApplicationException("Invalid S_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Na_BioAvail() As Single
        Get
            Return _Na_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Na_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Na_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Cl_BioAvail() As Single
        Get
            Return _Cl_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Cl_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Cl_BioAvail Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fe_BioAvail keeps the 0 to 1 range even though Fe itself accepts up to 999999.
    ''' </summary>
    Public Property Fe_BioAvail() As Single
        Get
            Return _Fe_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Fe_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Fe_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Zn_BioAvail() As Single
        Get
            Return _Zn_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Zn_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Zn_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Cu_BioAvail() As Single
        Get
            Return _Cu_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Cu_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Cu_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Mn_BioAvail() As Single
        Get
            Return _Mn_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Mn_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Mn_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Se_BioAvail() As Single
        Get
            Return _Se_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Se_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Se_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Co_BioAvail() As Single
        Get
            Return _Co_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _Co_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Co_BioAvail Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same 0 to 1 fraction range as the other mineral bioavailabilities.
    ''' </summary>
    Public Property I_BioAvail() As Single
        Get
            Return _I_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _I_BioAvail = value
            Else
                Throw New ApplicationException("Invalid I_BioAvail Value")
            End If
        End Set
    End Property
#End Region
#Region " Vitamins "
    ''' <summary>
    ''' VitA_BioAvail is the only vitamin bioavailability here. It uses the same 0 to 1 range as the
    ''' minerals.
    ''' </summary>
    Public Property VitA_BioAvail() As Single
        Get
            Return _VitA_BioAvail
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 1 Then
                _VitA_BioAvail = value
            Else
                Throw New ApplicationException("Invalid VitA_BioAvail Value")
            End If
        End Set
    End Property

#End Region
#End Region
End Class
