' Holds the cattle model's protein and energy coefficients as range-checked Single properties.
' They cover per-amino-acid average, tissue and milk values, cell-wall and non-cell-wall
' digestibility, four rumen escape coefficients, pregnancy and lactation conversion ratios, the
' week of peak lactation and beef milk adjustments. Each property pairs a private backing field
' with _MIN and _MAX bounds held elsewhere in the class. A setter compares the incoming value with
' both bounds. On failure it writes a two-line message into the class's shared ErrorMsg field and
' throws ApplicationException with that text, so the backing field keeps its earlier value.
' Getters return the backing field unchecked, and no call order is required because each property
' is set independently.
Partial Public Class clsCattle

#Region "Protein"

#Region "Metabolizable Protein"
    ''' <summary>
    ''' The bounds are inclusive: a value equal to MET_Avg_MIN or MET_Avg_MAX is stored, and only a
    ''' value strictly outside them throws. For example, with bounds 0 and 5, 5 is kept and 5.01 is
    ''' rejected.
    ''' </summary>
    Public Property MET_Avg() As Single
        Get
            Return _MET_Avg
        End Get
        Set(ByVal Value As Single)
            ' VB's Or evaluates both comparisons, and either one being true is enough to reject
            ' the value. Every setter in this file uses the same two-sided test against its own
            ' pair of bounds.
            If Value < MET_Avg_MIN Or Value > MET_Avg_MAX Then
                ' ErrorMsg is a class-level field shared by every setter here. Each rejection
                ' overwrites any text an earlier failure left, and a later successful set does not
                ' clear it.
                ErrorMsg = "Invalid MET_Avg Value" & vbNewLine
                ErrorMsg &= "MET_Avg must be between " & MET_Avg_MIN & " and " & MET_Avg_MAX & "."
                ' The throw comes before the assignment, so a rejected value never reaches
                ' _MET_Avg and the previous accepted value stays in use.
                Throw New ApplicationException(ErrorMsg)
            Else
                _MET_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lysine average, validated against LYS_Avg_MIN and LYS_Avg_MAX exactly like the other average
    ''' amino-acid properties.
    ''' </summary>
    Public Property LYS_Avg() As Single
        Get
            ' The getter does no validation, so it returns the last accepted value, or the field's
            ' initial value if the property was never set.
            Return _LYS_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Avg_MIN Or Value > LYS_Avg_MAX Then
                ErrorMsg = "Invalid LYS_Avg Value" & vbNewLine
                ' The bounds become text through Single-to-String conversion, which follows the
                ' current culture. The decimal separator shown in the message can therefore differ
                ' between machines.
                ErrorMsg &= "LYS_Avg must be between " & LYS_Avg_MIN & " and " & LYS_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _LYS_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Arginine average. Its accepted range is independent of ARG_Tissue and ARG_Milk; nothing in
    ''' this file relates the three.
    ''' </summary>
    Public Property ARG_Avg() As Single
        Get
            Return _ARG_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_Avg_MIN Or Value > ARG_Avg_MAX Then
                ErrorMsg = "Invalid ARG_Avg Value" & vbNewLine
                ErrorMsg &= "ARG_Avg must be between " & ARG_Avg_MIN & " and " & ARG_Avg_MAX & "."
                ' Callers that assign from user input should catch ApplicationException and can
                ' show its Message, which carries the same text just built into ErrorMsg.
                Throw New ApplicationException(ErrorMsg)
            Else
                _ARG_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Threonine average, checked against THR_Avg_MIN and THR_Avg_MAX. A value equal to either
    ''' bound passes.
    ''' </summary>
    Public Property THR_Avg() As Single
        Get
            Return _THR_Avg
        End Get
        Set(ByVal Value As Single)
            ' If THR_Avg_MIN were greater than THR_Avg_MAX, every value would fail one side of
            ' this test and the property could never be set.
            If Value < THR_Avg_MIN Or Value > THR_Avg_MAX Then
                ErrorMsg = "Invalid THR_Avg Value" & vbNewLine
                ErrorMsg &= "THR_Avg must be between " & THR_Avg_MIN & " and " & THR_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _THR_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Leucine average, with the same validate-then-store pattern as the rest of the region.
    ''' </summary>
    Public Property LEU_Avg() As Single
        Get
            Return _LEU_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_Avg_MIN Or Value > LEU_Avg_MAX Then
                ErrorMsg = "Invalid LEU_Avg Value" & vbNewLine
                ' The message names the property and both limits, so the text alone tells a caller
                ' which assignment failed and what range to use.
                ErrorMsg &= "LEU_Avg must be between " & LEU_Avg_MIN & " and " & LEU_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _LEU_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Isoleucine average, validated against ILE_Avg_MIN and ILE_Avg_MAX.
    ''' </summary>
    Public Property ILE_Avg() As Single
        Get
            Return _ILE_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_Avg_MIN Or Value > ILE_Avg_MAX Then
                ErrorMsg = "Invalid ILE_Avg Value" & vbNewLine
                ErrorMsg &= "ILE_Avg must be between " & ILE_Avg_MIN & " and " & ILE_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                ' The field is written only on this branch, so a failed assignment leaves the
                ' object as it was before the call.
                _ILE_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Valine average, range-checked like the other average values.
    ''' </summary>
    Public Property VAL_Avg() As Single
        Get
            Return _VAL_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Avg_MIN Or Value > VAL_Avg_MAX Then
                ErrorMsg = "Invalid VAL_Avg Value" & vbNewLine
                ErrorMsg &= "VAL_Avg must be between " & VAL_Avg_MIN & " and " & VAL_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _VAL_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Histidine average, checked against HIS_Avg_MIN and HIS_Avg_MAX.
    ''' </summary>
    Public Property HIS_Avg() As Single
        Get
            Return _HIS_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_Avg_MIN Or Value > HIS_Avg_MAX Then
                ErrorMsg = "Invalid HIS_Avg Value" & vbNewLine
                ErrorMsg &= "HIS_Avg must be between " & HIS_Avg_MIN & " and " & HIS_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _HIS_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Phenylalanine average, with inclusive bounds PHE_Avg_MIN and PHE_Avg_MAX.
    ''' </summary>
    Public Property PHE_Avg() As Single
        Get
            Return _PHE_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Avg_MIN Or Value > PHE_Avg_MAX Then
                ErrorMsg = "Invalid PHE_Avg Value" & vbNewLine
                ErrorMsg &= "PHE_Avg must be between " & PHE_Avg_MIN & " and " & PHE_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _PHE_Avg = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tryptophan average, the last of the average amino-acid set. It follows the same
    ''' reject-and-throw rule.
    ''' </summary>
    Public Property TRP_Avg() As Single
        Get
            Return _TRP_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Avg_MIN Or Value > TRP_Avg_MAX Then
                ErrorMsg = "Invalid TRP_Avg Value" & vbNewLine
                ErrorMsg &= "TRP_Avg must be between " & TRP_Avg_MIN & " and " & TRP_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _TRP_Avg = Value
            End If
        End Set
    End Property
#End Region

#Region "Feed Digestibility & Particle Rates"
    ''' <summary>
    ''' Amino-acid digestibility for the cell-wall fraction. It is validated on its own, with no
    ''' check against AA_Digest_NCW.
    ''' </summary>
    Public Property AA_Digest_CW() As Single
        Get
            Return _AA_Digest_CW
        End Get
        Set(ByVal Value As Single)
            ' With bounds of, say, 0 and 1, a value of 1 is stored and 1.2 raises
            ' ApplicationException, leaving _AA_Digest_CW unchanged.
            If Value < AA_Digest_CW_MIN Or Value > AA_Digest_CW_MAX Then
                ErrorMsg = "Invalid AA_Digest_CW Value" & vbNewLine
                ErrorMsg &= "AA_Digest_CW must be between " & AA_Digest_CW_MIN & " and " & AA_Digest_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _AA_Digest_CW = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Amino-acid digestibility for the non-cell-wall fraction, paired by name with AA_Digest_CW
    ''' but validated independently.
    ''' </summary>
    Public Property AA_Digest_NCW() As Single
        Get
            Return _AA_Digest_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < AA_Digest_NCW_MIN Or Value > AA_Digest_NCW_MAX Then
                ErrorMsg = "Invalid AA_Digest_NCW Value" & vbNewLine
                ErrorMsg &= "AA_Digest_NCW must be between " & AA_Digest_NCW_MIN & " and " & AA_Digest_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _AA_Digest_NCW = Value
            End If
        End Set
    End Property
#End Region

#Region "Rumen Escape Protein"
    ''' <summary>
    ''' The first of four rumen escape coefficients (standing, position, flat, slope). Each has its
    ''' own bounds, and none is checked against another.
    ''' </summary>
    Public Property Coeff_Standing() As Single
        Get
            Return _Coeff_Standing
        End Get
        Set(ByVal Value As Single)
            If Value < Coeff_Standing_MIN Or Value > Coeff_Standing_MAX Then
                ErrorMsg = "Invalid Coeff_Standing Value" & vbNewLine
                ErrorMsg &= "Coeff_Standing must be between " & Coeff_Standing_MIN & " and " & Coeff_Standing_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Coeff_Standing = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Coeff_Position is range-checked like Coeff_Standing, and a rejected value leaves
    ''' _Coeff_Position as it was.
    ''' </summary>
    Public Property Coeff_Position() As Single
        Get
            Return _Coeff_Position
        End Get
        Set(ByVal Value As Single)
            If Value < Coeff_Position_MIN Or Value > Coeff_Position_MAX Then
                ErrorMsg = "Invalid Coeff_Position Value" & vbNewLine
                ErrorMsg &= "Coeff_Position must be between " & Coeff_Position_MIN & " and " & Coeff_Position_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Coeff_Position = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Coeff_Flat uses Coeff_Flat_MIN and Coeff_Flat_MAX as inclusive limits.
    ''' </summary>
    Public Property Coeff_Flat() As Single
        Get
            Return _Coeff_Flat
        End Get
        Set(ByVal Value As Single)
            If Value < Coeff_Flat_MIN Or Value > Coeff_Flat_MAX Then
                ErrorMsg = "Invalid Coeff_Flat Value" & vbNewLine
                ErrorMsg &= "Coeff_Flat must be between " & Coeff_Flat_MIN & " and " & Coeff_Flat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Coeff_Flat = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Coeff_Slope is the last of the rumen escape coefficients and follows the same validation
    ''' pattern.
    ''' </summary>
    Public Property Coeff_Slope() As Single
        Get
            Return _Coeff_Slope
        End Get
        Set(ByVal Value As Single)
            If Value < Coeff_Slope_MIN Or Value > Coeff_Slope_MAX Then
                ErrorMsg = "Invalid Coeff_Slope Value" & vbNewLine
                ErrorMsg &= "Coeff_Slope must be between " & Coeff_Slope_MIN & " and " & Coeff_Slope_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Coeff_Slope = Value
            End If
        End Set
    End Property
#End Region

#Region "Energy Requirement Adjustments"
    ''' <summary>
    ''' Pregnancy NE-to-ME ratio for the Bell variant. It is stored independently of the BeefNRC
    ''' pregnancy ratios below, and this file does not choose between them.
    ''' </summary>
    Public Property Bell_Preg_NE_to_ME() As Single
        Get
            Return _Bell_Preg_NE_to_ME
        End Get
        Set(ByVal Value As Single)
            If Value < Bell_Preg_NE_to_ME_MIN Or Value > Bell_Preg_NE_to_ME_MAX Then
                ErrorMsg = "Invalid Bell_Preg_NE_to_ME Value" & vbNewLine
                ErrorMsg &= "Bell_Preg_NE_to_ME must be between " & Bell_Preg_NE_to_ME_MIN & " and " & Bell_Preg_NE_to_ME_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Bell_Preg_NE_to_ME = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pregnancy NP-to-MP ratio for the Bell variant, validated against Bell_Preg_NP_to_MP_MIN and
    ''' _MAX.
    ''' </summary>
    Public Property Bell_Preg_NP_to_MP() As Single
        Get
            Return _Bell_Preg_NP_to_MP
        End Get
        Set(ByVal Value As Single)
            If Value < Bell_Preg_NP_to_MP_MIN Or Value > Bell_Preg_NP_to_MP_MAX Then
                ErrorMsg = "Invalid Bell_Preg_NP_to_MP Value" & vbNewLine
                ErrorMsg &= "Bell_Preg_NP_to_MP must be between " & Bell_Preg_NP_to_MP_MIN & " and " & Bell_Preg_NP_to_MP_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Bell_Preg_NP_to_MP = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pregnancy NE-to-ME ratio for the BeefNRC variant. Its range is separate from
    ''' Bell_Preg_NE_to_ME's.
    ''' </summary>
    Public Property BeefNRC_Preg_NE_to_ME() As Single
        Get
            Return _BeefNRC_Preg_NE_to_ME
        End Get
        Set(ByVal Value As Single)
            If Value < BeefNRC_Preg_NE_to_ME_MIN Or Value > BeefNRC_Preg_NE_to_ME_MAX Then
                ErrorMsg = "Invalid BeefNRC_Preg_NE_to_ME Value" & vbNewLine
                ErrorMsg &= "BeefNRC_Preg_NE_to_ME must be between " & BeefNRC_Preg_NE_to_ME_MIN & " and " & BeefNRC_Preg_NE_to_ME_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _BeefNRC_Preg_NE_to_ME = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pregnancy NP-to-MP ratio for the BeefNRC variant, with the same inclusive-bounds check.
    ''' </summary>
    Public Property BeefNRC_Preg_NP_to_MP() As Single
        Get
            Return _BeefNRC_Preg_NP_to_MP
        End Get
        Set(ByVal Value As Single)
            If Value < BeefNRC_Preg_NP_to_MP_MIN Or Value > BeefNRC_Preg_NP_to_MP_MAX Then
                ErrorMsg = "Invalid BeefNRC_Preg_NP_to_MP Value" & vbNewLine
                ErrorMsg &= "BeefNRC_Preg_NP_to_MP must be between " & BeefNRC_Preg_NP_to_MP_MIN & " and " & BeefNRC_Preg_NP_to_MP_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _BeefNRC_Preg_NP_to_MP = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The type is Single, so a fractional week such as 6.5 is accepted if it lies within
    ''' Week_of_Peak_Lact_MIN and _MAX. Nothing rounds it to a whole week.
    ''' </summary>
    Public Property Week_of_Peak_Lact() As Single
        Get
            Return _Week_of_Peak_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < Week_of_Peak_Lact_MIN Or Value > Week_of_Peak_Lact_MAX Then
                ErrorMsg = "Invalid Week_of_Peak_Lact Value" & vbNewLine
                ErrorMsg &= "Week_of_Peak_Lact must be between " & Week_of_Peak_Lact_MIN & " and " & Week_of_Peak_Lact_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Week_of_Peak_Lact = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Beef milk adjustment for 24 months. It is checked only against its own bounds, so nothing
    ''' here enforces any ordering relative to Beef_Milk_Adj_36mo.
    ''' </summary>
    Public Property Beef_Milk_Adj_24mo() As Single
        Get
            Return _Beef_Milk_Adj_24mo
        End Get
        Set(ByVal Value As Single)
            If Value < Beef_Milk_Adj_24mo_MIN Or Value > Beef_Milk_Adj_24mo_MAX Then
                ErrorMsg = "Invalid Beef_Milk_Adj_24mo Value" & vbNewLine
                ErrorMsg &= "Beef_Milk_Adj_24mo must be between " & Beef_Milk_Adj_24mo_MIN & " and " & Beef_Milk_Adj_24mo_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Beef_Milk_Adj_24mo = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Beef milk adjustment for 36 months, validated independently of the 24-month value.
    ''' </summary>
    Public Property Beef_Milk_Adj_36mo() As Single
        Get
            Return _Beef_Milk_Adj_36mo
        End Get
        Set(ByVal Value As Single)
            If Value < Beef_Milk_Adj_36mo_MIN Or Value > Beef_Milk_Adj_36mo_MAX Then
                ErrorMsg = "Invalid Beef_Milk_Adj_36mo Value" & vbNewLine
                ErrorMsg &= "Beef_Milk_Adj_36mo must be between " & Beef_Milk_Adj_36mo_MIN & " and " & Beef_Milk_Adj_36mo_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Beef_Milk_Adj_36mo = Value
            End If
        End Set
    End Property

#End Region

#Region "MP of Lactation"
    ''' <summary>
    ''' Lactation NE-to-ME ratio for beef. This region has no dairy counterpart for it, only for the
    ''' NP-to-MP ratio.
    ''' </summary>
    Public Property NELact_to_MELact_Beef() As Single
        Get
            Return _NELact_to_MELact_Beef
        End Get
        Set(ByVal Value As Single)
            If Value < NELact_to_MELact_Beef_MIN Or Value > NELact_to_MELact_Beef_MAX Then
                ErrorMsg = "Invalid NELact_to_MELact_Beef Value" & vbNewLine
                ErrorMsg &= "NELact_to_MELact_Beef must be between " & NELact_to_MELact_Beef_MIN & " and " & NELact_to_MELact_Beef_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _NELact_to_MELact_Beef = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lactation NP-to-MP ratio for dairy, range-checked separately from the beef ratio below.
    ''' </summary>
    Public Property NPLact_to_MPLact_Dairy() As Single
        Get
            Return _NPLact_to_MPLact_Dairy
        End Get
        Set(ByVal Value As Single)
            If Value < NPLact_to_MPLact_Dairy_MIN Or Value > NPLact_to_MPLact_Dairy_MAX Then
                ErrorMsg = "Invalid NPLact_to_MPLact_Dairy Value" & vbNewLine
                ErrorMsg &= "NPLact_to_MPLact_Dairy must be between " & NPLact_to_MPLact_Dairy_MIN & " and " & NPLact_to_MPLact_Dairy_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _NPLact_to_MPLact_Dairy = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lactation NP-to-MP ratio for beef, with its own NPLact_to_MPLact_Beef_MIN and _MAX limits.
    ''' </summary>
    Public Property NPLact_to_MPLact_Beef() As Single
        Get
            Return _NPLact_to_MPLact_Beef
        End Get
        Set(ByVal Value As Single)
            If Value < NPLact_to_MPLact_Beef_MIN Or Value > NPLact_to_MPLact_Beef_MAX Then
                ErrorMsg = "Invalid NPLact_to_MPLact_Beef Value" & vbNewLine
                ErrorMsg &= "NPLact_to_MPLact_Beef must be between " & NPLact_to_MPLact_Beef_MIN & " and " & NPLact_to_MPLact_Beef_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _NPLact_to_MPLact_Beef = Value
            End If
        End Set
    End Property
#End Region

#Region "Tissue Amino Acid"
    ''' <summary>
    ''' Methionine tissue value, the first of the tissue amino-acid set. Each tissue property is
    ''' bounded alone, and nothing checks that the set sums to any total.
    ''' </summary>
    Public Property MET_Tissue() As Single
        Get
            Return _MET_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < MET_Tissue_MIN Or Value > MET_Tissue_MAX Then
                ErrorMsg = "Invalid MET_Tissue Value" & vbNewLine
                ErrorMsg &= "MET_Tissue must be between " & MET_Tissue_MIN & " and " & MET_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _MET_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lysine tissue value, checked against LYS_Tissue_MIN and LYS_Tissue_MAX.
    ''' </summary>
    Public Property LYS_Tissue() As Single
        Get
            Return _LYS_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Tissue_MIN Or Value > LYS_Tissue_MAX Then
                ErrorMsg = "Invalid LYS_Tissue Value" & vbNewLine
                ErrorMsg &= "LYS_Tissue must be between " & LYS_Tissue_MIN & " and " & LYS_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _LYS_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Arginine tissue value, with inclusive bounds.
    ''' </summary>
    Public Property ARG_Tissue() As Single
        Get
            Return _ARG_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_Tissue_MIN Or Value > ARG_Tissue_MAX Then
                ErrorMsg = "Invalid ARG_Tissue Value" & vbNewLine
                ErrorMsg &= "ARG_Tissue must be between " & ARG_Tissue_MIN & " and " & ARG_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _ARG_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Threonine tissue value, validated with the same reject-and-throw rule.
    ''' </summary>
    Public Property THR_Tissue() As Single
        Get
            Return _THR_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < THR_Tissue_MIN Or Value > THR_Tissue_MAX Then
                ErrorMsg = "Invalid THR_Tissue Value" & vbNewLine
                ErrorMsg &= "THR_Tissue must be between " & THR_Tissue_MIN & " and " & THR_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _THR_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Leucine tissue value, range-checked against its own limits.
    ''' </summary>
    Public Property LEU_Tissue() As Single
        Get
            Return _LEU_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_Tissue_MIN Or Value > LEU_Tissue_MAX Then
                ErrorMsg = "Invalid LEU_Tissue Value" & vbNewLine
                ErrorMsg &= "LEU_Tissue must be between " & LEU_Tissue_MIN & " and " & LEU_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _LEU_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Isoleucine tissue value, checked against ILE_Tissue_MIN and _MAX.
    ''' </summary>
    Public Property ILE_Tissue() As Single
        Get
            Return _ILE_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_Tissue_MIN Or Value > ILE_Tissue_MAX Then
                ErrorMsg = "Invalid ILE_Tissue Value" & vbNewLine
                ErrorMsg &= "ILE_Tissue must be between " & ILE_Tissue_MIN & " and " & ILE_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _ILE_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Valine tissue value. A rejected assignment overwrites ErrorMsg and leaves _VAL_Tissue
    ''' unchanged.
    ''' </summary>
    Public Property VAL_Tissue() As Single
        Get
            Return _VAL_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Tissue_MIN Or Value > VAL_Tissue_MAX Then
                ErrorMsg = "Invalid VAL_Tissue Value" & vbNewLine
                ErrorMsg &= "VAL_Tissue must be between " & VAL_Tissue_MIN & " and " & VAL_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _VAL_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Histidine tissue value, validated like the rest of the tissue set.
    ''' </summary>
    Public Property HIS_Tissue() As Single
        Get
            Return _HIS_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_Tissue_MIN Or Value > HIS_Tissue_MAX Then
                ErrorMsg = "Invalid HIS_Tissue Value" & vbNewLine
                ErrorMsg &= "HIS_Tissue must be between " & HIS_Tissue_MIN & " and " & HIS_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _HIS_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Phenylalanine tissue value, with inclusive bounds PHE_Tissue_MIN and PHE_Tissue_MAX.
    ''' </summary>
    Public Property PHE_Tissue() As Single
        Get
            Return _PHE_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Tissue_MIN Or Value > PHE_Tissue_MAX Then
                ErrorMsg = "Invalid PHE_Tissue Value" & vbNewLine
                ErrorMsg &= "PHE_Tissue must be between " & PHE_Tissue_MIN & " and " & PHE_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _PHE_Tissue = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tryptophan tissue value, the last of the tissue set.
    ''' </summary>
    Public Property TRP_Tissue() As Single
        Get
            Return _TRP_Tissue
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Tissue_MIN Or Value > TRP_Tissue_MAX Then
                ErrorMsg = "Invalid TRP_Tissue Value" & vbNewLine
                ErrorMsg &= "TRP_Tissue must be between " & TRP_Tissue_MIN & " and " & TRP_Tissue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _TRP_Tissue = Value
            End If
        End Set
    End Property
#End Region

#Region "Milk Amino Acid"
    ''' <summary>
    ''' Methionine milk value, the first of the milk amino-acid properties. Like the tissue set,
    ''' each is bounded independently.
    ''' </summary>
    Public Property MET_Milk() As Single
        Get
            Return _MET_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < MET_Milk_MIN Or Value > MET_Milk_MAX Then
                ErrorMsg = "Invalid MET_Milk Value" & vbNewLine
                ErrorMsg &= "MET_Milk must be between " & MET_Milk_MIN & " and " & MET_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _MET_Milk = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lysine milk value, checked against LYS_Milk_MIN and LYS_Milk_MAX.
    ''' </summary>
    Public Property LYS_Milk() As Single
        Get
            Return _LYS_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Milk_MIN Or Value > LYS_Milk_MAX Then
                ErrorMsg = "Invalid LYS_Milk Value" & vbNewLine
                ErrorMsg &= "LYS_Milk must be between " & LYS_Milk_MIN & " and " & LYS_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _LYS_Milk = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Arginine milk value, validated before it is stored.
    ''' </summary>
    Public Property ARG_Milk() As Single
        Get
            Return _ARG_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_Milk_MIN Or Value > ARG_Milk_MAX Then
                ErrorMsg = "Invalid ARG_Milk Value" & vbNewLine
                ErrorMsg &= "ARG_Milk must be between " & ARG_Milk_MIN & " and " & ARG_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _ARG_Milk = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Threonine milk value, with inclusive limits.
    ''' </summary>
    Public Property THR_Milk() As Single
        Get
            Return _THR_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < THR_Milk_MIN Or Value > THR_Milk_MAX Then
                ErrorMsg = "Invalid THR_Milk Value" & vbNewLine
                ErrorMsg &= "THR_Milk must be between " & THR_Milk_MIN & " and " & THR_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _THR_Milk = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Leucine milk value, range-checked like the others in this region.
    ''' </summary>
    Public Property LEU_Milk() As Single
        Get
            Return _LEU_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_Milk_MIN Or Value > LEU_Milk_MAX Then
                ErrorMsg = "Invalid LEU_Milk Value" & vbNewLine
                ErrorMsg &= "LEU_Milk must be between " & LEU_Milk_MIN & " and " & LEU_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _LEU_Milk = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Isoleucine milk value, checked against ILE_Milk_MIN and _MAX.
    ''' </summary>
    Public Property ILE_Milk() As Single
        Get
            Return _ILE_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_Milk_MIN Or Value > ILE_Milk_MAX Then
                ErrorMsg = "Invalid ILE_Milk Value" & vbNewLine
                ErrorMsg &= "ILE_Milk must be between " & ILE_Milk_MIN & " and " & ILE_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _ILE_Milk = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Valine milk value, the last property here. It keeps the same rule: an out-of-range value
    ''' throws and leaves _VAL_Milk unchanged.
    ''' </summary>
    Public Property VAL_Milk() As Single
        Get
            Return _VAL_Milk
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Milk_MIN Or Value > VAL_Milk_MAX Then
                ErrorMsg = "Invalid VAL_Milk Value" & vbNewLine
                ErrorMsg &= "VAL_Milk must be between " & VAL_Milk_MIN & " and " & VAL_Milk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _VAL_Milk = Value
            End If
        End Set
    End Property
#End Region

#End Region

End Class
