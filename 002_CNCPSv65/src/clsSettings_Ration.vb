Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Public Class clsSettings
    Inherits Object
#Region "Single Ration Amino Acid Specifications and Constants"
    ''' <summary>
    ''' Exposes each ration setting as a Single property backed by a private underscore field, with
    ''' a matching _MIN and _MAX pair giving its allowed range. Every getter returns the backing
    ''' field unchanged. Every setter tests the incoming value against both bounds. On failure it
    ''' writes a two-line message into the shared ErrorMsg field and throws
    ''' System.ApplicationException carrying that text. The backing field is written only after the
    ''' test passes, so a rejected set keeps the previous value, and because no setter reads another
    ''' setting, properties can be assigned in any order.
    ''' </summary>
    Public Property LEU_Avg() As Single
        Get

            ' Assigning to the property's own name inside Get is how Visual Basic sets the return
            ' value. Reading never runs the range test, so it returns whatever _LEU_Avg currently
            ' holds.
            LEU_Avg = _LEU_Avg

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < LEU_Avg_MIN Or Value > LEU_Avg_MAX Then
                ' The If above uses Or, which evaluates both comparisons without short-circuiting,
                ' so the test covers the upper bound as well as the lower one. Either comparison
                ' being true lands here.
                ErrorMsg = "Invalid LEU_Avg Value" & vbCrLf
                ' Worked example with a range of 0 to 1: setting 1.5 leaves ErrorMsg as "Invalid
                ' LEU_Avg Value", a line break, then "LEU_Avg must be between 0 and 1.". The &
                ' operator turns each Single bound into text using the current culture's number
                ' format.
                ErrorMsg = ErrorMsg & "LEU_Avg must be between " & LEU_Avg_MIN & " and " & LEU_Avg_MAX & "."
                ' Throwing here skips the assignment below, so _LEU_Avg keeps its old value. These
                ' setters never clear ErrorMsg on a successful set, so it keeps the text of the
                ' most recent failure.
                Throw New System.ApplicationException(ErrorMsg)
            End If

            ' Reached only when MIN <= Value <= MAX. The test uses strict < and >, so a value
            ' exactly equal to either bound is accepted and stored.
            _LEU_Avg = Value

        End Set
    End Property

    ''' <summary>
    ''' Same pattern as LEU_Avg with its own ILE_Avg_MIN and ILE_Avg_MAX. The message names the
    ''' property by literal text, so a copy of this block for another setting must rename every
    ''' occurrence.
    ''' </summary>
    Public Property ILE_Avg() As Single
        Get

            ILE_Avg = _ILE_Avg

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < ILE_Avg_MIN Or Value > ILE_Avg_MAX Then
                ErrorMsg = "Invalid ILE_Avg Value" & vbCrLf
                ' With a range of 0.5 to 2, a value of 0.4 fails the lower comparison and 2.1
                ' fails the upper one. Both cases produce this same sentence, which does not say
                ' which end was crossed.
                ErrorMsg = ErrorMsg & "ILE_Avg must be between " & ILE_Avg_MIN & " and " & ILE_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            ' Under Option Strict Off a caller may pass a Double or a numeric string. The argument
            ' is narrowed to Single before the setter body runs, so the range test compares the
            ' rounded Single value. A non-numeric string fails in that conversion, before the
            ' test.
            _ILE_Avg = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the LEU_Avg pattern. VAL_Avg_MIN and VAL_Avg_MAX are read on every assignment, so
    ''' the range applied is whatever those members hold at that moment.
    ''' </summary>
    Public Property VAL_Avg() As Single
        Get

            VAL_Avg = _VAL_Avg

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < VAL_Avg_MIN Or Value > VAL_Avg_MAX Then
                ErrorMsg = "Invalid VAL_Avg Value" & vbCrLf
                ErrorMsg = ErrorMsg & "VAL_Avg must be between " & VAL_Avg_MIN & " and " & VAL_Avg_MAX & "."
                ' Code that catches System.ApplicationException around an assignment catches these
                ' range failures. A failed argument conversion raises a different exception type.
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _VAL_Avg = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the LEU_Avg pattern, with its own HIS_Avg_MIN and HIS_Avg_MAX bounds.
    ''' </summary>
    Public Property HIS_Avg() As Single
        Get

            HIS_Avg = _HIS_Avg

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < HIS_Avg_MIN Or Value > HIS_Avg_MAX Then
                ErrorMsg = "Invalid HIS_Avg Value" & vbCrLf
                ErrorMsg = ErrorMsg & "HIS_Avg must be between " & HIS_Avg_MIN & " and " & HIS_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            ' The only write to _HIS_Avg here. Every value stored through this property has passed
            ' the inclusive range test.
            _HIS_Avg = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the LEU_Avg pattern. The bounds are checked independently of every other average in
    ''' this region.
    ''' </summary>
    Public Property PHE_Avg() As Single
        Get

            PHE_Avg = _PHE_Avg

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < PHE_Avg_MIN Or Value > PHE_Avg_MAX Then
                ErrorMsg = "Invalid PHE_Avg Value" & vbCrLf
                ErrorMsg = ErrorMsg & "PHE_Avg must be between " & PHE_Avg_MIN & " and " & PHE_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _PHE_Avg = Value

        End Set
    End Property

    ''' <summary>
    ''' The last of the averages in this region. Like the others it validates only its own range,
    ''' not any sum or relation across the averages.
    ''' </summary>
    Public Property TRP_Avg() As Single
        Get

            TRP_Avg = _TRP_Avg

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < TRP_Avg_MIN Or Value > TRP_Avg_MAX Then
                ErrorMsg = "Invalid TRP_Avg Value" & vbCrLf
                ErrorMsg = ErrorMsg & "TRP_Avg must be between " & TRP_Avg_MIN & " and " & TRP_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _TRP_Avg = Value

        End Set
    End Property

    ''' <summary>
    ''' Opens a pair of digestibility settings. AA_Digest_CW and AA_Digest_NCW are validated
    ''' separately, so nothing in these setters keeps the two values in any relation to each other.
    ''' </summary>
    Public Property AA_Digest_CW() As Single
        Get

            AA_Digest_CW = _AA_Digest_CW

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < AA_Digest_CW_MIN Or Value > AA_Digest_CW_MAX Then
                ErrorMsg = "Invalid AA_Digest_CW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "AA_Digest_CW must be between " & AA_Digest_CW_MIN & " and " & AA_Digest_CW_MAX & "."
                ' As elsewhere, the throw leaves _AA_Digest_CW holding its previous value.
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _AA_Digest_CW = Value

        End Set
    End Property

    ''' <summary>
    ''' Second member of the digestibility pair, with its own AA_Digest_NCW_MIN and
    ''' AA_Digest_NCW_MAX.
    ''' </summary>
    Public Property AA_Digest_NCW() As Single
        Get

            AA_Digest_NCW = _AA_Digest_NCW

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < AA_Digest_NCW_MIN Or Value > AA_Digest_NCW_MAX Then
                ErrorMsg = "Invalid AA_Digest_NCW Value" & vbCrLf
                ErrorMsg = ErrorMsg & "AA_Digest_NCW must be between " & AA_Digest_NCW_MIN & " and " & AA_Digest_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _AA_Digest_NCW = Value

        End Set
    End Property
#End Region

    ''' <summary>
    ''' Begins the settings outside the amino acid region, written in the same validated style. Each
    ''' of the four Coeff_ properties has its own range, and none is checked against another.
    ''' </summary>
    Public Property Coeff_Standing() As Single
        Get

            Coeff_Standing = _Coeff_Standing

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Coeff_Standing_MIN Or Value > Coeff_Standing_MAX Then
                ErrorMsg = "Invalid Coeff_Standing Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Coeff_Standing must be between " & Coeff_Standing_MIN & " and " & Coeff_Standing_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Coeff_Standing = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the Coeff_Standing pattern, bounded by Coeff_Position_MIN and Coeff_Position_MAX.
    ''' </summary>
    Public Property Coeff_Position() As Single
        Get

            Coeff_Position = _Coeff_Position

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Coeff_Position_MIN Or Value > Coeff_Position_MAX Then
                ErrorMsg = "Invalid Coeff_Position Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Coeff_Position must be between " & Coeff_Position_MIN & " and " & Coeff_Position_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Coeff_Position = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the Coeff_Standing pattern. A value equal to Coeff_Flat_MIN or Coeff_Flat_MAX is
    ''' accepted.
    ''' </summary>
    Public Property Coeff_Flat() As Single
        Get

            Coeff_Flat = _Coeff_Flat

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Coeff_Flat_MIN Or Value > Coeff_Flat_MAX Then
                ErrorMsg = "Invalid Coeff_Flat Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Coeff_Flat must be between " & Coeff_Flat_MIN & " and " & Coeff_Flat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Coeff_Flat = Value

        End Set
    End Property

    ''' <summary>
    ''' The last of the Coeff_ group. Assigning it has no effect on the other three coefficients.
    ''' </summary>
    Public Property Coeff_Slope() As Single
        Get

            Coeff_Slope = _Coeff_Slope

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Coeff_Slope_MIN Or Value > Coeff_Slope_MAX Then
                ErrorMsg = "Invalid Coeff_Slope Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Coeff_Slope must be between " & Coeff_Slope_MIN & " and " & Coeff_Slope_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Coeff_Slope = Value

        End Set
    End Property

    ''' <summary>
    ''' Begins the Bell_ ratio pair. Each ratio is a separate Single with its own range, and setting
    ''' this family never touches the BeefNRC_ ratios below.
    ''' </summary>
    Public Property Bell_Preg_NE_to_ME() As Single
        Get

            Bell_Preg_NE_to_ME = _Bell_Preg_NE_to_ME

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Bell_Preg_NE_to_ME_MIN Or Value > Bell_Preg_NE_to_ME_MAX Then
                ErrorMsg = "Invalid Bell_Preg_NE_to_ME Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Bell_Preg_NE_to_ME must be between " & Bell_Preg_NE_to_ME_MIN & " and " & Bell_Preg_NE_to_ME_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Bell_Preg_NE_to_ME = Value

        End Set
    End Property

    ''' <summary>
    ''' Second Bell_ ratio. It is validated independently of Bell_Preg_NE_to_ME.
    ''' </summary>
    Public Property Bell_Preg_NP_to_MP() As Single
        Get

            Bell_Preg_NP_to_MP = _Bell_Preg_NP_to_MP

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Bell_Preg_NP_to_MP_MIN Or Value > Bell_Preg_NP_to_MP_MAX Then
                ErrorMsg = "Invalid Bell_Preg_NP_to_MP Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Bell_Preg_NP_to_MP must be between " & Bell_Preg_NP_to_MP_MIN & " and " & Bell_Preg_NP_to_MP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Bell_Preg_NP_to_MP = Value

        End Set
    End Property

    ''' <summary>
    ''' Begins the BeefNRC_ ratio pair. It uses the same inclusive test as the Bell_ pair but reads
    ''' its own bound members.
    ''' </summary>
    Public Property BeefNRC_Preg_NE_to_ME() As Single
        Get

            BeefNRC_Preg_NE_to_ME = _BeefNRC_Preg_NE_to_ME

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < BeefNRC_Preg_NE_to_ME_MIN Or Value > BeefNRC_Preg_NE_to_ME_MAX Then
                ErrorMsg = "Invalid BeefNRC_Preg_NE_to_ME Value" & vbCrLf
                ErrorMsg = ErrorMsg & "BeefNRC_Preg_NE_to_ME must be between " & BeefNRC_Preg_NE_to_ME_MIN & " and " & BeefNRC_Preg_NE_to_ME_MAX & "."
                ' Rejecting this value leaves _BeefNRC_Preg_NE_to_ME unchanged, so a caller that
                ' catches the exception still reads the earlier ratio.
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _BeefNRC_Preg_NE_to_ME = Value

        End Set
    End Property

    ''' <summary>
    ''' Second BeefNRC_ ratio, with its own range.
    ''' </summary>
    Public Property BeefNRC_Preg_NP_to_MP() As Single
        Get

            BeefNRC_Preg_NP_to_MP = _BeefNRC_Preg_NP_to_MP

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < BeefNRC_Preg_NP_to_MP_MIN Or Value > BeefNRC_Preg_NP_to_MP_MAX Then
                ErrorMsg = "Invalid BeefNRC_Preg_NP_to_MP Value" & vbCrLf
                ErrorMsg = ErrorMsg & "BeefNRC_Preg_NP_to_MP must be between " & BeefNRC_Preg_NP_to_MP_MIN & " and " & BeefNRC_Preg_NP_to_MP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _BeefNRC_Preg_NP_to_MP = Value

        End Set
    End Property

    ''' <summary>
    ''' Stored as a Single, so a fractional week passes if it falls in range. Nothing in the setter
    ''' rounds the value to a whole number.
    ''' </summary>
    Public Property Week_of_Peak_Lact() As Single
        Get

            Week_of_Peak_Lact = _Week_of_Peak_Lact

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Week_of_Peak_Lact_MIN Or Value > Week_of_Peak_Lact_MAX Then
                ErrorMsg = "Invalid Week_of_Peak_Lact Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Week_of_Peak_Lact must be between " & Week_of_Peak_Lact_MIN & " and " & Week_of_Peak_Lact_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Week_of_Peak_Lact = Value

        End Set
    End Property

    ''' <summary>
    ''' Begins a pair of age-keyed adjustments. The 24mo and 36mo values are validated separately,
    ''' with no ordering enforced between them.
    ''' </summary>
    Public Property Beef_Milk_Adj_24mo() As Single
        Get

            Beef_Milk_Adj_24mo = _Beef_Milk_Adj_24mo

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Beef_Milk_Adj_24mo_MIN Or Value > Beef_Milk_Adj_24mo_MAX Then
                ErrorMsg = "Invalid Beef_Milk_Adj_24mo Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Beef_Milk_Adj_24mo must be between " & Beef_Milk_Adj_24mo_MIN & " and " & Beef_Milk_Adj_24mo_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Beef_Milk_Adj_24mo = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the Beef_Milk_Adj_24mo pattern, with its own Beef_Milk_Adj_36mo_MIN and
    ''' Beef_Milk_Adj_36mo_MAX.
    ''' </summary>
    Public Property Beef_Milk_Adj_36mo() As Single
        Get

            Beef_Milk_Adj_36mo = _Beef_Milk_Adj_36mo

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < Beef_Milk_Adj_36mo_MIN Or Value > Beef_Milk_Adj_36mo_MAX Then
                ErrorMsg = "Invalid Beef_Milk_Adj_36mo Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Beef_Milk_Adj_36mo must be between " & Beef_Milk_Adj_36mo_MIN & " and " & Beef_Milk_Adj_36mo_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _Beef_Milk_Adj_36mo = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the shared setter pattern, bounded by NELact_to_MELact_Beef_MIN and
    ''' NELact_to_MELact_Beef_MAX.
    ''' </summary>
    Public Property NELact_to_MELact_Beef() As Single
        Get

            NELact_to_MELact_Beef = _NELact_to_MELact_Beef

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < NELact_to_MELact_Beef_MIN Or Value > NELact_to_MELact_Beef_MAX Then
                ErrorMsg = "Invalid NELact_to_MELact_Beef Value" & vbCrLf
                ErrorMsg = ErrorMsg & "NELact_to_MELact_Beef must be between " & NELact_to_MELact_Beef_MIN & " and " & NELact_to_MELact_Beef_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _NELact_to_MELact_Beef = Value

        End Set
    End Property

    ''' <summary>
    ''' The Dairy and Beef NPLact_to_MPLact ratios are separate properties with separate bounds, so
    ''' each one must be set on its own.
    ''' </summary>
    Public Property NPLact_to_MPLact_Dairy() As Single
        Get

            NPLact_to_MPLact_Dairy = _NPLact_to_MPLact_Dairy

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < NPLact_to_MPLact_Dairy_MIN Or Value > NPLact_to_MPLact_Dairy_MAX Then
                ErrorMsg = "Invalid NPLact_to_MPLact_Dairy Value" & vbCrLf
                ErrorMsg = ErrorMsg & "NPLact_to_MPLact_Dairy must be between " & NPLact_to_MPLact_Dairy_MIN & " and " & NPLact_to_MPLact_Dairy_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _NPLact_to_MPLact_Dairy = Value

        End Set
    End Property

    ''' <summary>
    ''' Beef counterpart of NPLact_to_MPLact_Dairy. It is validated without reference to the dairy
    ''' value.
    ''' </summary>
    Public Property NPLact_to_MPLact_Beef() As Single
        Get

            NPLact_to_MPLact_Beef = _NPLact_to_MPLact_Beef

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < NPLact_to_MPLact_Beef_MIN Or Value > NPLact_to_MPLact_Beef_MAX Then
                ErrorMsg = "Invalid NPLact_to_MPLact_Beef Value" & vbCrLf
                ErrorMsg = ErrorMsg & "NPLact_to_MPLact_Beef must be between " & NPLact_to_MPLact_Beef_MIN & " and " & NPLact_to_MPLact_Beef_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _NPLact_to_MPLact_Beef = Value

        End Set
    End Property

    ''' <summary>
    ''' Begins the _Tissue amino acid levels. Each one is range-checked on its own, and nothing
    ''' requires the levels to add up to any total.
    ''' </summary>
    Public Property MET_Tissue() As Single
        Get

            MET_Tissue = _MET_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < MET_Tissue_MIN Or Value > MET_Tissue_MAX Then
                ErrorMsg = "Invalid MET_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "MET_Tissue must be between " & MET_Tissue_MIN & " and " & MET_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _MET_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the MET_Tissue pattern, with its own LYS_Tissue_MIN and LYS_Tissue_MAX.
    ''' </summary>
    Public Property LYS_Tissue() As Single
        Get

            LYS_Tissue = _LYS_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < LYS_Tissue_MIN Or Value > LYS_Tissue_MAX Then
                ErrorMsg = "Invalid LYS_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "LYS_Tissue must be between " & LYS_Tissue_MIN & " and " & LYS_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _LYS_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the MET_Tissue pattern, bounded by ARG_Tissue_MIN and ARG_Tissue_MAX.
    ''' </summary>
    Public Property ARG_Tissue() As Single
        Get

            ARG_Tissue = _ARG_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < ARG_Tissue_MIN Or Value > ARG_Tissue_MAX Then
                ErrorMsg = "Invalid ARG_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "ARG_Tissue must be between " & ARG_Tissue_MIN & " and " & ARG_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _ARG_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the MET_Tissue pattern, bounded by THR_Tissue_MIN and THR_Tissue_MAX.
    ''' </summary>
    Public Property THR_Tissue() As Single
        Get

            THR_Tissue = _THR_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < THR_Tissue_MIN Or Value > THR_Tissue_MAX Then
                ErrorMsg = "Invalid THR_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "THR_Tissue must be between " & THR_Tissue_MIN & " and " & THR_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _THR_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' LEU_Tissue is a separate setting from LEU_Avg, with separate bounds. Changing one never
    ''' changes the other.
    ''' </summary>
    Public Property LEU_Tissue() As Single
        Get

            LEU_Tissue = _LEU_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < LEU_Tissue_MIN Or Value > LEU_Tissue_MAX Then
                ErrorMsg = "Invalid LEU_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "LEU_Tissue must be between " & LEU_Tissue_MIN & " and " & LEU_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _LEU_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' ILE_Tissue likewise stands apart from ILE_Avg.
    ''' </summary>
    Public Property ILE_Tissue() As Single
        Get

            ILE_Tissue = _ILE_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < ILE_Tissue_MIN Or Value > ILE_Tissue_MAX Then
                ErrorMsg = "Invalid ILE_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "ILE_Tissue must be between " & ILE_Tissue_MIN & " and " & ILE_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _ILE_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' VAL_Tissue likewise stands apart from VAL_Avg.
    ''' </summary>
    Public Property VAL_Tissue() As Single
        Get

            VAL_Tissue = _VAL_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < VAL_Tissue_MIN Or Value > VAL_Tissue_MAX Then
                ErrorMsg = "Invalid VAL_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "VAL_Tissue must be between " & VAL_Tissue_MIN & " and " & VAL_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _VAL_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' HIS_Tissue follows the same pattern and shares no state with HIS_Avg.
    ''' </summary>
    Public Property HIS_Tissue() As Single
        Get

            HIS_Tissue = _HIS_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < HIS_Tissue_MIN Or Value > HIS_Tissue_MAX Then
                ErrorMsg = "Invalid HIS_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "HIS_Tissue must be between " & HIS_Tissue_MIN & " and " & HIS_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _HIS_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' PHE_Tissue follows the same pattern and shares no state with PHE_Avg.
    ''' </summary>
    Public Property PHE_Tissue() As Single
        Get

            PHE_Tissue = _PHE_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < PHE_Tissue_MIN Or Value > PHE_Tissue_MAX Then
                ErrorMsg = "Invalid PHE_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "PHE_Tissue must be between " & PHE_Tissue_MIN & " and " & PHE_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _PHE_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' The last _Tissue level. Like the rest, it stores nothing unless the value lies inside its
    ''' inclusive range.
    ''' </summary>
    Public Property TRP_Tissue() As Single
        Get

            TRP_Tissue = _TRP_Tissue

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < TRP_Tissue_MIN Or Value > TRP_Tissue_MAX Then
                ErrorMsg = "Invalid TRP_Tissue Value" & vbCrLf
                ErrorMsg = ErrorMsg & "TRP_Tissue must be between " & TRP_Tissue_MIN & " and " & TRP_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _TRP_Tissue = Value

        End Set
    End Property

    ''' <summary>
    ''' Begins the _Milk amino acid levels. They are kept apart from the matching _Tissue values,
    ''' each with its own bound pair.
    ''' </summary>
    Public Property MET_Milk() As Single
        Get

            MET_Milk = _MET_Milk

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < MET_Milk_MIN Or Value > MET_Milk_MAX Then
                ErrorMsg = "Invalid MET_Milk Value" & vbCrLf
                ErrorMsg = ErrorMsg & "MET_Milk must be between " & MET_Milk_MIN & " and " & MET_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _MET_Milk = Value

        End Set
    End Property

    ''' <summary>
    ''' Follows the MET_Milk pattern, bounded by LYS_Milk_MIN and LYS_Milk_MAX.
    ''' </summary>
    Public Property LYS_Milk() As Single
        Get

            LYS_Milk = _LYS_Milk

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < LYS_Milk_MIN Or Value > LYS_Milk_MAX Then
                ErrorMsg = "Invalid LYS_Milk Value" & vbCrLf
                ErrorMsg = ErrorMsg & "LYS_Milk must be between " & LYS_Milk_MIN & " and " & LYS_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            _LYS_Milk = Value

        End Set
    End Property

    ''' <summary>
    ''' The last validated setting in this file, following the MET_Milk pattern.
    ''' </summary>
    Public Property ARG_Milk() As Single
        Get

            ARG_Milk = _ARG_Milk

        End Get
        Set(ByVal Value As Single)

            'Check Lowerbound
            If Value < ARG_Milk_MIN Or Value > ARG_Milk_MAX Then
                ErrorMsg = "Invalid ARG_Milk Value" & vbCrLf
                ErrorMsg = ErrorMsg & "ARG_Milk must be between " & ARG_Milk_MIN & " and " & ARG_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If

            ' As in every setter above, the backing field is written only after both bound
            ' comparisons pass.
            _ARG_Milk = Value

        End Set
    End Property
End Class
