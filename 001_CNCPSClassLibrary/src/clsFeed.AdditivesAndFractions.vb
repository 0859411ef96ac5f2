' Holds one feed's inputs and derives its carbohydrate, protein, fiber and fat fractions, all
' expressed against feed dry matter. Input setters check ranges and throw ApplicationException on
' rejection, leaving the stored value unchanged. The derived read-only properties recompute from
' other properties on every read, so nothing is cached and no call order is needed before reading
' them. The uNDF_For_CHO_C flag switches both uNDF and CHO_C between their default source and a
' formula driven by 120- or 240-hour NDF digestibility. dStarch2 and dStarch7 are two views of one
' stored starch rate, and setting a positive IUN_Ross both overrides the unavailable protein
' fraction and sets _Prot_B2_ID.
Partial Public Class clsFeed

    'Private Declarations


#Region "Model Variables"

#Region "Vitamin/Mineral Variables"

    'Following NASEM-2021

#End Region

    'Feed Additives


#Region "uNDF and dNDF Variables"


#End Region


#End Region

    'Properties

#Region "Vitamin/Mineral Properties"

    ''' <summary>
    ''' Bioavailability inputs are fractions: the setter accepts 0 through 1 inclusive, so 0.85 is
    ''' stored while 85 throws and the backing field keeps its previous value. The same pattern
    ''' repeats for each mineral and vitamin below, with only the field and message changing.
    ''' </summary>
    Public Property VitD_BioAvail() As Single
        Get
            Return _VitD_BioAvail
        End Get
        Set(value As Single)
            ' VB's And evaluates both comparisons, and a NaN value fails both, so NaN is rejected
            ' rather than stored.
            If value >= 0 And value <= 1 Then
                _VitD_BioAvail = value
            Else
                Throw New System.ApplicationException("Invalid VitD_BioAvail Value")
            End If
        End Set
    End Property

    Public Property VitE_BioAvail() As Single
        Get
            Return _VitE_BioAvail
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _VitE_BioAvail = value
            Else
                Throw New System.ApplicationException("Invalid VitE_BioAvail Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The _NASEM properties use fields separate from VitD_BioAvail and VitE_BioAvail, so setting
    ''' one form of a vitamin's bioavailability does not change the other.
    ''' </summary>
    Public Property Ca_BioAvail_NASEM() As Single
        Get
            Return _Ca_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Ca_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Ca_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property P_BioAvail_NASEM() As Single
        Get
            Return _P_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _P_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid P_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Mg_BioAvail_NASEM() As Single
        Get
            Return _Mg_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Mg_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Mg_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property K_BioAvail_NASEM() As Single
        Get
            Return _K_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _K_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid K_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property S_BioAvail_NASEM() As Single
        Get
            Return _S_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _S_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid S_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Na_BioAvail_NASEM() As Single
        Get
            Return _Na_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Na_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Na_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Cl_BioAvail_NASEM() As Single
        Get
            Return _Cl_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Cl_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Cl_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Fe_BioAvail_NASEM() As Single
        Get
            Return _Fe_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Fe_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Fe_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Zn_BioAvail_NASEM() As Single
        Get
            Return _Zn_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Zn_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Zn_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Cu_BioAvail_NASEM() As Single
        Get
            Return _Cu_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Cu_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Cu_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Mn_BioAvail_NASEM() As Single
        Get
            Return _Mn_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Mn_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Mn_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Se_BioAvail_NASEM() As Single
        Get
            Return _Se_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Se_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Se_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property Co_BioAvail_NASEM() As Single
        Get
            Return _Co_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _Co_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid Co_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property I_BioAvail_NASEM() As Single
        Get
            Return _I_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _I_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid I_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VitA has only the _NASEM form here, while VitD and VitE have both forms.
    ''' </summary>
    Public Property VitA_BioAvail_NASEM() As Single
        Get
            Return _VitA_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _VitA_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid VitA_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property VitD_BioAvail_NASEM() As Single
        Get
            Return _VitD_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _VitD_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid VitD_BioAvail_NASEM Value")
            End If
        End Set
    End Property

    Public Property VitE_BioAvail_NASEM() As Single
        Get
            Return _VitE_BioAvail_NASEM
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1 Then
                _VitE_BioAvail_NASEM = value
            Else
                Throw New System.ApplicationException("Invalid VitE_BioAvail_NASEM Value")
            End If
        End Set
    End Property

#End Region

#Region "Feed Additive Properties"

    ''' <summary>
    ''' Additive amounts like this one accept any value from 0 to 1,000,000 inclusive; negatives or
    ''' larger values throw and leave the field unchanged. The setter does no unit conversion, so
    ''' the value is kept exactly as supplied.
    ''' </summary>
    Public Property Monensin() As Single
        Get
            Return _Monensin
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Monensin = value
            Else
                Throw New System.ApplicationException("Invalid Monensin Value")
            End If
        End Set
    End Property

    Public Property Lasalocid() As Single
        Get
            Return _Lasalocid
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Lasalocid = value
            Else
                Throw New System.ApplicationException("Invalid Lasalocid Value")
            End If
        End Set
    End Property

    Public Property Decoquinate() As Single
        Get
            Return _Decoquinate
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Decoquinate = value
            Else
                Throw New System.ApplicationException("Invalid Decoquinate Value")
            End If
        End Set
    End Property

    Public Property Yeast() As Single
        Get
            Return _Yeast
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Yeast = value
            Else
                Throw New System.ApplicationException("Invalid Yeast Value")
            End If
        End Set
    End Property

    Public Property Beta_Agonist() As Single
        Get
            Return _Beta_Agonist
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Beta_Agonist = value
            Else
                Throw New System.ApplicationException("Invalid Beta_Agonist Value")
            End If
        End Set
    End Property

    Public Property Virginiamycin() As Single
        Get
            Return _Virginiamycin
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Virginiamycin = value
            Else
                Throw New System.ApplicationException("Invalid Virginiamycin Value")
            End If
        End Set
    End Property

    Public Property Aureomycin() As Single
        Get
            Return _Aureomycin
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Aureomycin = value
            Else
                Throw New System.ApplicationException("Invalid Aureomycin Value")
            End If
        End Set
    End Property

    Public Property Chlortetracycline() As Single
        Get
            Return _Chlortetracycline
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Chlortetracycline = value
            Else
                Throw New System.ApplicationException("Invalid Chlortetracycline Value")
            End If
        End Set
    End Property

    Public Property Oxytetracycline() As Single
        Get
            Return _Oxytetracycline
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Oxytetracycline = value
            Else
                Throw New System.ApplicationException("Invalid Oxytetracycline Value")
            End If
        End Set
    End Property

    Public Property Salinomycin() As Single
        Get
            Return _Salinomycin
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Salinomycin = value
            Else
                Throw New System.ApplicationException("Invalid Salinomycin Value")
            End If
        End Set
    End Property

    Public Property Zinc_Bacitracin() As Single
        Get
            Return _Zinc_Bacitracin
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Zinc_Bacitracin = value
            Else
                Throw New System.ApplicationException("Invalid Zinc_Bacitracin Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Niacin and the entries after it through Org_Cobalt, plus Flavor, use a narrower 0 to 100
    ''' range, so a value of 150 that Monensin would accept throws here.
    ''' </summary>
    Public Property Niacin() As Single
        Get
            Return _Niacin
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Niacin = value
            Else
                Throw New System.ApplicationException("Invalid Niacin Value")
            End If
        End Set
    End Property

    Public Property Biotin() As Single
        Get
            Return _Biotin
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Biotin = value
            Else
                Throw New System.ApplicationException("Invalid Biotin Value")
            End If
        End Set
    End Property

    Public Property Choline() As Single
        Get
            Return _Choline
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Choline = value
            Else
                Throw New System.ApplicationException("Invalid Choline Value")
            End If
        End Set
    End Property

    Public Property Chromium() As Single
        Get
            Return _Chromium
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Chromium = value
            Else
                Throw New System.ApplicationException("Invalid Chromium Value")
            End If
        End Set
    End Property

    Public Property Org_Chromium() As Single
        Get
            Return _Org_Chromium
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Org_Chromium = value
            Else
                Throw New System.ApplicationException("Invalid Org_Chromium Value")
            End If
        End Set
    End Property

    Public Property Org_Zinc() As Single
        Get
            Return _Org_Zinc
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Org_Zinc = value
            Else
                Throw New System.ApplicationException("Invalid Org_Zinc Value")
            End If
        End Set
    End Property

    Public Property Org_Copper() As Single
        Get
            Return _Org_Copper
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Org_Copper = value
            Else
                Throw New System.ApplicationException("Invalid Org_Copper Value")
            End If
        End Set
    End Property

    Public Property Org_Manganese() As Single
        Get
            Return _Org_Manganese
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Org_Manganese = value
            Else
                Throw New System.ApplicationException("Invalid Org_Manganese Value")
            End If
        End Set
    End Property

    Public Property Org_Selenium() As Single
        Get
            Return _Org_Selenium
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Org_Selenium = value
            Else
                Throw New System.ApplicationException("Invalid Org_Selenium Value")
            End If
        End Set
    End Property

    Public Property Org_Cobalt() As Single
        Get
            Return _Org_Cobalt
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Org_Cobalt = value
            Else
                Throw New System.ApplicationException("Invalid Org_Cobalt Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Enzymes and Toxin_Binders return to the 0 to 1,000,000 range used by the antimicrobial and
    ''' yeast entries above.
    ''' </summary>
    Public Property Enzymes() As Single
        Get
            Return _Enzymes
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Enzymes = value
            Else
                Throw New System.ApplicationException("Invalid Enzymes Value")
            End If
        End Set
    End Property

    Public Property Toxin_Binders() As Single
        Get
            Return _Toxin_Binders
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Toxin_Binders = value
            Else
                Throw New System.ApplicationException("Invalid Toxin_Binders Value")
            End If
        End Set
    End Property

    Public Property Flavor() As Single
        Get
            Return _Flavor
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _Flavor = value
            Else
                Throw New System.ApplicationException("Invalid Flavor Value")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both DCAD inputs start their accepted range at 0, so a negative value cannot be entered
    ''' through these properties.
    ''' </summary>
    Public Property Inputted_DCAD1() As Single
        Get
            Return _Inputted_DCAD1
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Inputted_DCAD1 = value
            Else
                Throw New System.ApplicationException("Invalid Inputted_DCAD1 Value")
            End If
        End Set
    End Property

    Public Property Inputted_DCAD2() As Single
        Get
            Return _Inputted_DCAD2
        End Get
        Set(value As Single)
            If value >= 0 And value <= 1000000 Then
                _Inputted_DCAD2 = value
            Else
                Throw New System.ApplicationException("Invalid Inputted_DCAD2 Value")
            End If
        End Set
    End Property

#End Region

#Region "uNDF and dNDF Properties"

    ''' <summary>
    ''' The getter returns the stored value or a computed one depending on uNDF_For_CHO_C, while the
    ''' setter always writes the backing field, so a value set while the flag is True is kept but
    ''' not returned until the flag is turned off.
    ''' </summary>
    Public Property uNDF() As Single
        Get
            If Not uNDF_For_CHO_C Then
                Return _uNDF
            Else
                ' Feeds with any positive Forage use the 240-hour digestibility and all others the
                ' 120-hour one. Example: NDF 40 and dNDF_240HR 75 give 40 - 0.75 * 40 = 10. This
                ' repeats the formula in CHO_C, so both report the same value when the flag is
                ' set; editing one without the other makes them diverge. No floor at zero is
                ' applied, so a digestibility above 100 gives a negative result.
                If Forage > 0 Then
                    Return NDF - (dNDF_240HR / 100) * NDF
                Else
                    Return NDF - (dNDF_120HR / 100) * NDF
                End If
            End If
        End Get
        Set(value As Single)
            _uNDF = value
        End Set
    End Property

    ''' <summary>
    ''' Stored without validation, like the digestibility inputs below; any Single, including
    ''' negatives, is accepted.
    ''' </summary>
    Public Property dNDF_x() As Single
        Get
            Return _dNDF_x
        End Get
        Set(value As Single)
            _dNDF_x = value
        End Set
    End Property

    ''' <summary>
    ''' dStarch2 and dStarch7 express one stored rate, _CHO_B1_kd, as the percent of starch degraded
    ''' after 2 or 7 time units under first-order decay, with the rate divided by 100 before use.
    ''' Setting either overwrites that rate, so the other property changes with it and the last
    ''' write wins.
    ''' </summary>
    Public Property dStarch2() As Single
        Get
            ' Algebraically this is 100 * (1 - exp(-kd * 2 / 100)), since the starch amount
            ' cancels. Example: kd 20 gives exp(-0.4) = 0.670, so 33.0 percent. A _Starch of 0
            ' turns the expression into 0 / 0, which is NaN, and a negative _Starch makes the
            ' logarithm NaN.
            Dim c As Single = CSng(100 - System.Math.Exp(System.Math.Log(_Starch) - _CHO_B1_kd / 100 * 2) / _Starch * 100)
            ' NaN is reported as 0, so a feed without starch shows no degradation instead of
            ' passing NaN to callers.
            If Not Single.IsNaN(c) Then
                Return c
            Else
                Return 0
            End If
        End Get
        Set(value As Single)
            ' Inverts the getter: kd = ln(100 / (100 - value)) / 2 * 100. Example: value 33 gives
            ' ln(1 / 0.67) = 0.4005, and 0.4005 / 2 * 100 = 20.0, recovering the rate from the
            ' getter example. With _Starch 0 both logarithms are negative infinity and their
            ' difference is NaN.
            Dim b As Single = CSng((System.Math.Log(_Starch) - System.Math.Log((100 - value) / 100 * _Starch)) / 2 * 100)
            ' A NaN rate, from zero or negative starch or from a value above 100, is discarded and
            ' the previous rate kept, with no exception raised.
            If Not Single.IsNaN(b) Then
                _CHO_B1_kd = b
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same relation as dStarch2 with 7 in place of 2: a rate of 20 gives exp(-1.4) = 0.247, so
    ''' 75.3 percent.
    ''' </summary>
    Public Property dStarch7() As Single
        Get
            Dim c As Single = CSng(100 - System.Math.Exp(System.Math.Log(_Starch) - _CHO_B1_kd / 100 * 7) / _Starch * 100)
            If Not Single.IsNaN(c) Then
                Return c
            Else
                Return 0
            End If
        End Get
        Set(value As Single)
            ' Dividing by 7 puts the stored rate on the same scale dStarch2 writes, so setting
            ' 75.3 here stores the same rate of 20 that setting 33.0 on dStarch2 does.
            Dim b As Single = CSng((System.Math.Log(_Starch) - System.Math.Log((100 - value) / 100 * _Starch)) / 7 * 100)
            If Not Single.IsNaN(b) Then
                _CHO_B1_kd = b
            End If
        End Set
    End Property

    Public Property dNDF_In_Vitro_Hours() As Single
        Get
            Return _dNDF_In_Vitro_Hours
        End Get
        Set(value As Single)
            _dNDF_In_Vitro_Hours = value
        End Set
    End Property

    ''' <summary>
    ''' Switch shared by uNDF and CHO_C; flipping it changes CHO_C, and through it CHO_B3, on the
    ''' next read with no other call needed.
    ''' </summary>
    Public Property uNDF_For_CHO_C() As Boolean
        Get
            Return _uNDF_For_CHO_C
        End Get
        Set(value As Boolean)
            _uNDF_For_CHO_C = value
        End Set
    End Property

    ''' <summary>
    ''' The digestibility inputs are stored with no range check; when uNDF_For_CHO_C is True, uNDF
    ''' and CHO_C read dNDF_120HR or dNDF_240HR depending on Forage.
    ''' </summary>
    Public Property dNDF_12HR() As Single
        Get
            Return _dNDF_12HR
        End Get
        Set(value As Single)
            _dNDF_12HR = value
        End Set
    End Property

    Public Property dNDF_30HR() As Single
        Get
            Return _dNDF_30HR
        End Get
        Set(value As Single)
            _dNDF_30HR = value
        End Set
    End Property

    Public Property dNDF_72HR() As Single
        Get
            Return _dNDF_72HR
        End Get
        Set(value As Single)
            _dNDF_72HR = value
        End Set
    End Property

    ''' <summary>
    ''' Read by uNDF and CHO_C for feeds whose Forage is 0 or less when uNDF_For_CHO_C is True.
    ''' </summary>
    Public Property dNDF_120HR() As Single
        Get
            Return _dNDF_120HR
        End Get
        Set(value As Single)
            _dNDF_120HR = value
        End Set
    End Property

    ''' <summary>
    ''' Read by uNDF and CHO_C for feeds with positive Forage when uNDF_For_CHO_C is True.
    ''' </summary>
    Public Property dNDF_240HR() As Single
        Get
            Return _dNDF_240HR
        End Get
        Set(value As Single)
            _dNDF_240HR = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Stored flag with no side effects; it does not by itself change Prot_C, which tests IUN_Ross
    ''' directly.
    ''' </summary>
    Public Property Use_UN_Ross() As Boolean
        Get
            Return _Use_UN_Ross
        End Get
        Set(value As Boolean)
            _Use_UN_Ross = value
        End Set
    End Property

    Public Property RUN_Ross() As Single
        Get
            Return _RUN_Ross
        End Get
        Set(value As Single)
            _RUN_Ross = value
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the value, a positive IUN_Ross forces _Prot_B2_ID to 100. Setting it back to
    ''' 0 or below does not restore the earlier _Prot_B2_ID, so that side effect persists.
    ''' </summary>
    Public Property IUN_Ross() As Single
        Get
            Return _IUN_Ross
        End Get
        Set(value As Single)
            _IUN_Ross = value
            If _IUN_Ross > 0 Then
                _Prot_B2_ID = 100
            End If
        End Set
    End Property

    ''' <summary>
    ''' Built on each read by joining name, source and source ID with hyphens, so parts Corn, Lab
    ''' and 12 give Corn-Lab-12; two feeds with equal parts get the same ID.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return _Name & "-" & _Source & "-" & _SourceID
        End Get
    End Property

#Region "Nutrient Components"

#Region "Carbohydrate Components"

#Region "Type A - Non-structural Carbohydrates"

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter</returns>
    Public ReadOnly Property CHO() As Single
        Get
            ' CHO is the dry matter left after fat, ash and protein, floored at 0. Example: EE 3,
            ' Ash 8 and CP 18 give 71; inputs summing past 100 give 0 rather than a negative.
            Return System.Math.Max(100 - EE - Ash - CP, 0)
        End Get
    End Property

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter that is Volatile Fatty Acids (Acetic, Propionic, and Butyric)
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter that is Volatile Fatty Acids (Acetic, Propionic, and Butyric)</returns>
    Public ReadOnly Property CHO_A1() As Single
        Get
            ' CHO_A1 through CHO_B1 pass their inputs through unchanged, and SolFiber subtracts
            ' those same inputs from NFC, so raising any of them lowers CHO_B2 by the same amount
            ' until it reaches 0.
            Return Acetic + Propionic + Butyric
        End Get
    End Property

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter that is Lactic Acid
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter that is Lactic Acid</returns>
    Public ReadOnly Property CHO_A2() As Single
        Get
            Return Lactic
        End Get
    End Property

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter that is Organic Acids
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter that is Organic Acids</returns>
    Public ReadOnly Property CHO_A3() As Single
        Get
            Return OtherOas
        End Get
    End Property

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter that is Sugars
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter that is Sugars</returns>
    Public ReadOnly Property CHO_A4() As Single
        Get
            Return Sugar
        End Get
    End Property

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter that is Starch
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter that is Starch</returns>
    Public ReadOnly Property CHO_B1() As Single
        Get
            ' Reads the Starch property, whereas dStarch2 and dStarch7 read the _Starch field
            ' directly.
            Return Starch
        End Get
    End Property

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter that is Soluble Fiber (Pectin)
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter that is Soluble Fiber (Pectin)</returns>
    Public ReadOnly Property CHO_B2() As Single
        Get
            ' Soluble fiber is not entered directly; it is the remainder computed by SolFiber.
            Return SolFiber
        End Get
    End Property

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter that is Potentially Degradable (Non-Lignin) Structural Carbohydrates (Cellulose and Hemicellulose)
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter that is Potentially Degradable (Non-Lignin) Structural Carbohydrates (Cellulose and Hemicellulose)</returns>
    Public ReadOnly Property CHO_B3() As Single
        Get
            ' B3 is NDF minus its undegradable part, so CHO_B3 + CHO_C equals NDF whenever CHO_C
            ' does not exceed NDF. Example: NDF 40 and CHO_C 4.8 give 35.2; if CHO_C exceeded NDF
            ' the floor returns 0.
            Return System.Math.Max(NDF - CHO_C, 0)
        End Get
    End Property

    ''' <summary>
    ''' Percent CHO of Feed Dry Matter that is Undegradable (Lignin) Structural Carbohydrates (Indigestible Fiber)
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent CHO of Feed Dry Matter that is Undegradable (Lignin) Structural Carbohydrates (Indigestible Fiber)</returns>
    Public ReadOnly Property CHO_C() As Single
        Get
            If Not uNDF_For_CHO_C Then
                ' Lignin times 2.4, taken as a percent and applied to NDF. Example: Lignin 5 and
                ' NDF 40 give 5 * 2.4 / 100 * 40 = 4.8. CSng is needed because the 2.4 literal
                ' makes the expression a Double.
                Return CSng(System.Math.Max(Lignin * 2.4 / 100 * NDF, 0))
            Else
                ' Same Forage-based choice as in uNDF; a non-forage feed with NDF 40 and
                ' dNDF_120HR 60 gives 40 - 24 = 16.
                If Forage > 0 Then
                    Return NDF - (dNDF_240HR / 100) * NDF
                Else
                    Return NDF - (dNDF_120HR / 100) * NDF
                End If
            End If
        End Get
    End Property

#End Region

#End Region

#Region "Protien Components"

#Region "Type A - Non-Protien Nitrogen (NPN)"

    ''' <summary>
    ''' Percent of Feed Dry Matter that is Non-Protien Nitrogen (NPN)
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent of Feed Dry Matter that is Non-Protien Nitrogen (NPN)</returns>
    Public ReadOnly Property Prot_A() As Single
        Get
            ' SP is applied as a percent of CP and NPN as a percent of that soluble part, so CP is
            ' scaled twice. Example: CP 18, SP 30 and NPN 50 give 18 * 0.3 * 0.5 = 2.7.
            Return System.Math.Max(CP * (SP / 100) * (NPN / 100), 0)
        End Get
    End Property

#End Region

#Region "Type B1 - RDP Soluble (Non-NPN)"

    ''' <summary>
    ''' Percent Feed Dry Matter that is RDP Soluble (Non-NPN)
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent Feed Dry Matter that is RDP Soluble (Non-NPN)</returns>
    Public ReadOnly Property Prot_B1() As Single
        Get
            ' Soluble protein not counted in Prot_A; with the same example 18 * 0.3 - 2.7 = 2.7.
            Return System.Math.Max(CP * (SP / 100) - Prot_A, 0)
        End Get
    End Property

#End Region

#Region "Type B2 - RDP Insoluble Potentially Degradable"

    ''' <summary>
    ''' Percent Feed Dry Matter that is RDP Insoluble Potentially Degradable
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent Feed Dry Matter that is RDP Insoluble Potentially Degradable</returns>
    Public ReadOnly Property Prot_B2() As Single
        Get
            ' B2 is the remainder that makes the five protein fractions sum to CP as long as none
            ' is floored. With the example values plus NDIP 20 and ADIP 5, Prot_C is 0.9 and
            ' Prot_B3 is 2.7, so 18 - 2.7 - 2.7 - 2.7 - 0.9 = 9.0. Each read evaluates Prot_C
            ' twice, once directly and once inside Prot_B3.
            Return System.Math.Max(CP - Prot_A - Prot_B1 - Prot_B3 - Prot_C, 0)
        End Get
    End Property

#End Region

#Region "Type B3 - RUP Potentially Degradable"

    ''' <summary>
    ''' Percent Feed Dry Matter that is RUP Potentially Degradable, NDIP - ADIP
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent Feed Dry Matter that is RUP Potentially Degradable, NDIP - ADIP</returns>
    Public ReadOnly Property Prot_B3() As Single
        Get
            ' The NDIP share of CP minus Prot_C, which treats Prot_C as a subset of that share.
            ' Example: CP 18, NDIP 20 and Prot_C 0.9 give 3.6 - 0.9 = 2.7; if Prot_C exceeds CP *
            ' NDIP / 100 the result is 0.
            Return System.Math.Max(CP * (NDIP / 100) - Prot_C, 0)
        End Get
    End Property

#End Region

#Region "Type C - Unavailable Protien"

    ''' <summary>
    ''' Percent Feed Dry Matter that is Undegradable Protien, that is not potentially digestible (ADIP)
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent Feed Dry Matter that is Undegradable Protien, that is not potentially digestible (ADIP)</returns>
    Public ReadOnly Property Prot_C() As Single
        Get
            ' A nonzero IUN_Ross replaces the ADIP estimate, and both paths scale CP to give a
            ' percent of dry matter. Example: CP 18 and ADIP 5 give 0.9; with IUN_Ross 10 the
            ' result is 1.8 regardless of ADIP.
            If IUN_Ross = 0 Then
                Return System.Math.Max(ADIP / 100 * CP, 0)
            Else
                ' Unlike the ADIP path this branch is not floored at 0, so a negative IUN_Ross
                ' yields a negative value.
                Return (IUN_Ross / 100) * CP
            End If
        End Get
    End Property

#End Region

#End Region

#Region "Non-Fibrous Carbohydrate"

    ''' <summary>
    ''' Non-Fibrous CHO of Feed Dry Matter
    ''' </summary>
    ''' <value></value>
    ''' <returns>Non-Fibrous CHO of Feed Dry Matter</returns>
    Public ReadOnly Property NFC() As Single
        Get
            ' Unlike CHO, NFC also removes NDF. Example: NDF 40, CP 18, EE 3 and Ash 8 leave 31;
            ' any total above 100 is floored at 0.
            Return System.Math.Max(100 - (NDF + CP + EE + Ash), 0)
        End Get
    End Property

#End Region

#Region "Soluable Fiber"

    ''' <summary>
    ''' Sol Fiber Feed Dry Matter
    ''' </summary>
    ''' <value></value>
    ''' <returns>Sol Fiber CHO_B2 of Feed Dry Matter</returns>
    Public ReadOnly Property SolFiber() As Single
        Get
            ' Example: NFC 31 with acids totaling 2, sugar 4 and starch 20 leaves 5 percent
            ' soluble fiber. If those inputs exceed NFC the floor returns 0, and the excess is not
            ' taken from any other fraction.
            Return System.Math.Max(NFC - (Acetic + Propionic + Butyric + Lactic + OtherOas + Sugar + Starch), 0)
        End Get
    End Property

#End Region

#Region "Pigments"

    ''' <summary>
    ''' Percent Pigments of Feed DM
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent Pigments of Feed DM</returns>
    Public ReadOnly Property Pigment() As Single
        Get
            ' Ether extract left after fatty acids and glycerol. Example: EE 4 with TFA_DM 2.4 and
            ' Glycerol 0.3 gives 1.3.
            Return System.Math.Max(EE - TFA_DM - Glycerol, 0)
        End Get
    End Property

    ''' <summary>
    ''' Percent Total Fatty Acids of Feed DM
    ''' </summary>
    ''' <value></value>
    ''' <returns>Percent Total Fatty Acids of Feed DM</returns>
    Public ReadOnly Property TFA_DM() As Single
        Get
            ' TFA_EE is a percent of EE, converted here to a percent of dry matter: EE 4 and
            ' TFA_EE 60 give 2.4. Flooring at 0 also keeps a negative product from raising
            ' Pigment.
            Return System.Math.Max(EE * TFA_EE / 100, 0)
        End Get
    End Property

#End Region

#End Region

End Class
