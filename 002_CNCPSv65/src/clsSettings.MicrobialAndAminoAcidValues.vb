Imports CNCPSBL

Partial Public Class clsSettings

#Region " Dietary Component Values "

#Region " New for V. 6.4 "

    ' NCP Values
    Public Property NFC_Fat() As Single
        Get
            ' The getter returns the stored field with no recalculation. It reports the last value
            ' that passed the range check in the setter below.
            Return _NFC_Fat
        End Get
        Set(ByVal value As Single)
            ' Both bounds are inclusive, so a value is rejected only when it is strictly below
            ' NFC_Fat_MIN or strictly above NFC_Fat_MAX. If the bounds were 0 and 1, then 0 and 1
            ' would both be stored and 1.01 would throw. Or evaluates both comparisons, which
            ' changes nothing here because neither comparison has side effects.
            If value < NFC_Fat_MIN Or value > NFC_Fat_MAX Then
                ' ErrorMsg is a class member, not a local. This plain assignment clears any text
                ' left by an earlier failure before the detail line is appended. After the throw,
                ' ErrorMsg still holds this message, and a later successful assignment does not
                ' clear it.
                ErrorMsg = "Invalid NFC_Fat Value" & vbNewLine
                ' The & operator converts the Single bounds to text using the current culture. The
                ' decimal separator shown in the message therefore follows the machine's regional
                ' settings.
                ErrorMsg &= "NFC_Fat must be between " & NFC_Fat_MIN & " and " & NFC_Fat_MAX & "."
                ' The throw comes before the assignment below, so _NFC_Fat keeps its previous
                ' value when input is rejected. A caller that catches the exception gets this
                ' two-line text in its Message.
                Throw New ApplicationException(ErrorMsg)
            End If
            ' This line runs only for a value inside the inclusive range. No other field is
            ' touched, so anything that depends on NFC_Fat elsewhere is not refreshed by this
            ' assignment.
            _NFC_Fat = value
        End Set
    End Property

    ''' <summary>
    ''' NFC_Ash follows the same validate-then-store pattern as NFC_Fat. It checks only its own pair
    ''' of bounds and never consults another property's limits.
    ''' </summary>
    Public Property NFC_Ash() As Single
        Get
            Return _NFC_Ash
        End Get
        Set(ByVal value As Single)
            ' The range check runs on every assignment, including ones that repeat the current
            ' value. An in-range duplicate is simply stored again.
            If value < NFC_Ash_MIN Or value > NFC_Ash_MAX Then
                ErrorMsg = "Invalid NFC_Ash Value" & vbNewLine
                ErrorMsg &= "NFC_Ash must be between " & NFC_Ash_MIN & " and " & NFC_Ash_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' The assignment happens only after the check passes, so a failed set never leaves
            ' _NFC_Ash holding an out-of-range value.
            _NFC_Ash = value
        End Set
    End Property


    ''' <summary>
    ''' NFC_ID_TP through NFC_ID_Ash are a parallel set to ID_TP through ID_Ash below. Each property
    ''' in one set has its own bounds and backing field, and setting one never changes its
    ''' counterpart in the other set.
    ''' </summary>
    Public Property NFC_ID_TP() As Single
        Get
            Return _NFC_ID_TP
        End Get
        Set(ByVal value As Single)
            ' The comparison uses NFC_ID_TP_MIN and NFC_ID_TP_MAX, not the ID_TP limits. The two
            ' parallel properties can accept different ranges.
            If value < NFC_ID_TP_MIN Or value > NFC_ID_TP_MAX Then
                ErrorMsg = "Invalid NFC_ID_TP Value" & vbNewLine
                ErrorMsg &= "NFC_ID_TP must be between " & NFC_ID_TP_MIN & " and " & NFC_ID_TP_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _NFC_ID_TP = value
        End Set
    End Property
    Public Property NFC_ID_BNA() As Single
        Get
            Return _NFC_ID_BNA
        End Get
        Set(ByVal value As Single)
            ' Any Double the caller supplies has already been converted to Single before this
            ' comparison runs. A Double that rounds exactly onto a bound is therefore treated as
            ' in range.
            If value < NFC_ID_BNA_MIN Or value > NFC_ID_BNA_MAX Then
                ErrorMsg = "Invalid NFC_ID_BNA Value" & vbNewLine
                ErrorMsg &= "NFC_ID_BNA must be between " & NFC_ID_BNA_MIN & " and " & NFC_ID_BNA_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _NFC_ID_BNA = value
        End Set
    End Property

    Public Property NFC_ID_CW() As Single
        Get
            Return _NFC_ID_CW
        End Get
        Set(ByVal value As Single)
            ' The message names the property and repeats both limits. A caller can display it
            ' without knowing which value failed.
            If value < NFC_ID_CW_MIN Or value > NFC_ID_CW_MAX Then
                ErrorMsg = "Invalid NFC_ID_CW Value" & vbNewLine
                ErrorMsg &= "NFC_ID_CW must be between " & NFC_ID_CW_MIN & " and " & NFC_ID_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _NFC_ID_CW = value
        End Set
    End Property
    Public Property NFC_ID_CHO() As Single
        Get
            Return _NFC_ID_CHO
        End Get
        Set(ByVal value As Single)
            ' A rejection leaves ErrorMsg set to this property's text until the next failed
            ' assignment anywhere in the class overwrites it.
            If value < NFC_ID_CHO_MIN Or value > NFC_ID_CHO_MAX Then
                ErrorMsg = "Invalid NFC_ID_CHO Value" & vbNewLine
                ErrorMsg &= "NFC_ID_CHO must be between " & NFC_ID_CHO_MIN & " and " & NFC_ID_CHO_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _NFC_ID_CHO = value
        End Set
    End Property
    Public Property NFC_ID_Fat() As Single
        Get
            Return _NFC_ID_Fat
        End Get
        Set(ByVal value As Single)
            ' A value equal to NFC_ID_Fat_MIN or NFC_ID_Fat_MAX passes, because only the strict <
            ' and > comparisons reject input.
            If value < NFC_ID_Fat_MIN Or value > NFC_ID_Fat_MAX Then
                ErrorMsg = "Invalid NFC_ID_Fat Value" & vbNewLine
                ErrorMsg &= "NFC_ID_Fat must be between " & NFC_ID_Fat_MIN & " and " & NFC_ID_Fat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _NFC_ID_Fat = value
        End Set
    End Property
    Public Property NFC_ID_Ash() As Single
        Get
            Return _NFC_ID_Ash
        End Get
        Set(ByVal value As Single)
            ' This is the last member of the NFC_ set. Like the others, it validates only against
            ' its own limits, with no check that relates it to NFC_Ash or the other NFC_ID values.
            If value < NFC_ID_Ash_MIN Or value > NFC_ID_Ash_MAX Then
                ErrorMsg = "Invalid NFC_ID_Ash Value" & vbNewLine
                ErrorMsg &= "NFC_ID_Ash must be between " & NFC_ID_Ash_MIN & " and " & NFC_ID_Ash_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _NFC_ID_Ash = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' ID_TP starts the set that mirrors the NFC_ID_ properties above. Its setter follows the same
    ''' order: check both bounds, build the message, throw, and otherwise store.
    ''' </summary>
    Public Property ID_TP() As Single
        Get
            Return _ID_TP
        End Get
        Set(ByVal value As Single)
            ' If the bounds were 0 and 1, then ID_TP = 1 would be stored, while ID_TP = -0.1 would
            ' throw and leave _ID_TP unchanged.
            If value < ID_TP_MIN Or value > ID_TP_MAX Then
                ErrorMsg = "Invalid ID_TP Value" & vbNewLine
                ErrorMsg &= "ID_TP must be between " & ID_TP_MIN & " and " & ID_TP_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_TP = value
        End Set
    End Property
    Public Property ID_BNA() As Single
        Get
            Return _ID_BNA
        End Get
        Set(ByVal value As Single)
            ' Each failed assignment replaces ErrorMsg with its own two lines instead of adding to
            ' earlier text. Only the most recent failure's message is kept.
            If value < ID_BNA_MIN Or value > ID_BNA_MAX Then
                ErrorMsg = "Invalid ID_BNA Value" & vbNewLine
                ErrorMsg &= "ID_BNA must be between " & ID_BNA_MIN & " and " & ID_BNA_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_BNA = value
        End Set
    End Property

    Public Property ID_CW() As Single
        Get
            Return _ID_CW
        End Get
        Set(ByVal value As Single)
            ' The bounds are read at the moment of assignment. If ID_CW_MIN or ID_CW_MAX is
            ' changed elsewhere, values stored earlier are not re-checked against the new limits.
            If value < ID_CW_MIN Or value > ID_CW_MAX Then
                ErrorMsg = "Invalid ID_CW Value" & vbNewLine
                ErrorMsg &= "ID_CW must be between " & ID_CW_MIN & " and " & ID_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_CW = value
        End Set
    End Property
    Public Property ID_CHO() As Single
        Get
            Return _ID_CHO
        End Get
        Set(ByVal value As Single)
            If value < ID_CHO_MIN Or value > ID_CHO_MAX Then
                ErrorMsg = "Invalid ID_CHO Value" & vbNewLine
                ErrorMsg &= "ID_CHO must be between " & ID_CHO_MIN & " and " & ID_CHO_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_CHO = value
        End Set
    End Property
    Public Property ID_Fat() As Single
        Get
            Return _ID_Fat
        End Get
        Set(ByVal value As Single)
            ' The setter stores nothing else. Changing ID_Fat does not touch NFC_ID_Fat or any
            ' amino acid value in the regions below.
            If value < ID_Fat_MIN Or value > ID_Fat_MAX Then
                ErrorMsg = "Invalid ID_Fat Value" & vbNewLine
                ErrorMsg &= "ID_Fat must be between " & ID_Fat_MIN & " and " & ID_Fat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_Fat = value
        End Set
    End Property
    Public Property ID_Ash() As Single
        Get
            Return _ID_Ash
        End Get
        Set(ByVal value As Single)
            ' This is the final check of the ID_ set. Its inclusive bounds are ID_Ash_MIN and
            ' ID_Ash_MAX, separate from NFC_ID_Ash_MIN and NFC_ID_Ash_MAX.
            If value < ID_Ash_MIN Or value > ID_Ash_MAX Then
                ErrorMsg = "Invalid ID_Ash Value" & vbNewLine
                ErrorMsg &= "ID_Ash must be between " & ID_Ash_MIN & " and " & ID_Ash_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_Ash = value
        End Set
    End Property

#End Region


#Region " NCP Values "

    ''' <summary>
    ''' MET_CW begins a group of ten CW properties. Each has its own _MIN/_MAX pair and backing
    ''' field. None is checked against the matching NCW or Avg value, so the CW values are validated
    ''' one by one.
    ''' </summary>
    Public Property MET_CW() As Single
        Get
            Return _MET_CW
        End Get
        Set(ByVal value As Single)
            If value < MET_CW_MIN Or value > MET_CW_MAX Then
                ErrorMsg = "Invalid MET_CW Value" & vbNewLine
                ErrorMsg &= "MET_CW must be between " & MET_CW_MIN & " and " & MET_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _MET_CW = value
        End Set
    End Property
    Public Property LYS_CW() As Single
        Get
            Return _LYS_CW
        End Get
        Set(ByVal value As Single)
            ' The same inclusive test applies here. Only values outside LYS_CW_MIN through
            ' LYS_CW_MAX raise the ApplicationException.
            If value < LYS_CW_MIN Or value > LYS_CW_MAX Then
                ErrorMsg = "Invalid LYS_CW Value" & vbNewLine
                ErrorMsg &= "LYS_CW must be between " & LYS_CW_MIN & " and " & LYS_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LYS_CW = value
        End Set
    End Property
    Public Property ARG_CW() As Single
        Get
            Return _ARG_CW
        End Get
        Set(ByVal value As Single)
            If value < ARG_CW_MIN Or value > ARG_CW_MAX Then
                ErrorMsg = "Invalid ARG_CW Value" & vbNewLine
                ErrorMsg &= "ARG_CW must be between " & ARG_CW_MIN & " and " & ARG_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ARG_CW = value
        End Set
    End Property
    Public Property THR_CW() As Single
        Get
            Return _THR_CW
        End Get
        Set(ByVal value As Single)
            ' Because the throw comes before the store, a batch of assignments that fails partway
            ' leaves the earlier ones applied and the later ones untouched.
            If value < THR_CW_MIN Or value > THR_CW_MAX Then
                ErrorMsg = "Invalid THR_CW Value" & vbNewLine
                ErrorMsg &= "THR_CW must be between " & THR_CW_MIN & " and " & THR_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _THR_CW = value
        End Set
    End Property

    Public Property LEU_CW() As Single
        Get
            Return _LEU_CW
        End Get
        Set(ByVal value As Single)
            ' The message is built only on failure. The successful path does no string work and
            ' simply assigns _LEU_CW.
            If value < LEU_CW_MIN Or value > LEU_CW_MAX Then
                ErrorMsg = "Invalid LEU_CW Value" & vbNewLine
                ErrorMsg &= "LEU_CW must be between " & LEU_CW_MIN & " and " & LEU_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LEU_CW = value
        End Set
    End Property
    Public Property ILE_CW() As Single
        Get
            Return _ILE_CW
        End Get
        Set(ByVal value As Single)
            If value < ILE_CW_MIN Or value > ILE_CW_MAX Then
                ErrorMsg = "Invalid ILE_CW Value" & vbNewLine
                ErrorMsg &= "ILE_CW must be between " & ILE_CW_MIN & " and " & ILE_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ILE_CW = value
        End Set
    End Property

    Public Property VAL_CW() As Single
        Get
            Return _VAL_CW
        End Get
        Set(ByVal value As Single)
            ' VAL_CW, like the others, accepts any Single inside its range. There is no rounding
            ' or scaling, so the stored value is exactly the value that passed the comparison.
            If value < VAL_CW_MIN Or value > VAL_CW_MAX Then
                ErrorMsg = "Invalid VAL_CW Value" & vbNewLine
                ErrorMsg &= "VAL_CW must be between " & VAL_CW_MIN & " and " & VAL_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _VAL_CW = value
        End Set
    End Property

    Public Property HIS_CW() As Single
        Get
            Return _HIS_CW
        End Get
        Set(ByVal value As Single)
            If value < HIS_CW_MIN Or value > HIS_CW_MAX Then
                ErrorMsg = "Invalid HIS_CW Value" & vbNewLine
                ErrorMsg &= "HIS_CW must be between " & HIS_CW_MIN & " and " & HIS_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _HIS_CW = value
        End Set
    End Property

    Public Property PHE_CW() As Single
        Get
            Return _PHE_CW
        End Get
        Set(ByVal value As Single)
            If value < PHE_CW_MIN Or value > PHE_CW_MAX Then
                ErrorMsg = "Invalid PHE_CW Value" & vbNewLine
                ErrorMsg &= "PHE_CW must be between " & PHE_CW_MIN & " and " & PHE_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_CW = value
        End Set
    End Property

    Public Property TRP_CW() As Single
        Get
            Return _TRP_CW
        End Get
        Set(ByVal value As Single)
            ' TRP_CW is the last of the CW group. It is set and checked independently of TRP_NCW
            ' and of the other CW values.
            If value < TRP_CW_MIN Or value > TRP_CW_MAX Then
                ErrorMsg = "Invalid TRP_CW Value" & vbNewLine
                ErrorMsg &= "TRP_CW must be between " & TRP_CW_MIN & " and " & TRP_CW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_CW = value
        End Set
    End Property

    ' NCP Values
    Public Property MET_NCW() As Single
        Get
            Return _MET_NCW
        End Get
        Set(ByVal value As Single)
            ' MET_NCW opens the NCW group, which repeats the CW group's ten properties with
            ' separate bounds. An NCW value may therefore have a different allowed range from its
            ' CW partner.
            If value < MET_NCW_MIN Or value > MET_NCW_MAX Then
                ErrorMsg = "Invalid MET_NCW Value" & vbNewLine
                ErrorMsg &= "MET_NCW must be between " & MET_NCW_MIN & " and " & MET_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _MET_NCW = value
        End Set
    End Property
    Public Property LYS_NCW() As Single
        Get
            Return _LYS_NCW
        End Get
        Set(ByVal value As Single)
            ' The comparison sees only the incoming value and the two LYS_NCW limits. It does not
            ' look at the current _LYS_NCW, so the size of a change is never limited.
            If value < LYS_NCW_MIN Or value > LYS_NCW_MAX Then
                ErrorMsg = "Invalid LYS_NCW Value" & vbNewLine
                ErrorMsg &= "LYS_NCW must be between " & LYS_NCW_MIN & " and " & LYS_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LYS_NCW = value
        End Set
    End Property
    Public Property ARG_NCW() As Single
        Get
            Return _ARG_NCW
        End Get
        Set(ByVal value As Single)
            If value < ARG_NCW_MIN Or value > ARG_NCW_MAX Then
                ErrorMsg = "Invalid ARG_NCW Value" & vbNewLine
                ErrorMsg &= "ARG_NCW must be between " & ARG_NCW_MIN & " and " & ARG_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ARG_NCW = value
        End Set
    End Property
    Public Property THR_NCW() As Single
        Get
            Return _THR_NCW
        End Get
        Set(ByVal value As Single)
            ' A rejected value leaves _THR_NCW as it was. The message's first line gives the
            ' property name and its second line gives the allowed range.
            If value < THR_NCW_MIN Or value > THR_NCW_MAX Then
                ErrorMsg = "Invalid THR_NCW Value" & vbNewLine
                ErrorMsg &= "THR_NCW must be between " & THR_NCW_MIN & " and " & THR_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _THR_NCW = value
        End Set
    End Property

    Public Property LEU_NCW() As Single
        Get
            Return _LEU_NCW
        End Get
        Set(ByVal value As Single)
            If value < LEU_NCW_MIN Or value > LEU_NCW_MAX Then
                ErrorMsg = "Invalid LEU_NCW Value" & vbNewLine
                ErrorMsg &= "LEU_NCW must be between " & LEU_NCW_MIN & " and " & LEU_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LEU_NCW = value
        End Set
    End Property
    Public Property ILE_NCW() As Single
        Get
            Return _ILE_NCW
        End Get
        Set(ByVal value As Single)
            ' The & operator formats the bounds with the current culture, so the message can look
            ' different on machines with different regional settings.
            If value < ILE_NCW_MIN Or value > ILE_NCW_MAX Then
                ErrorMsg = "Invalid ILE_NCW Value" & vbNewLine
                ErrorMsg &= "ILE_NCW must be between " & ILE_NCW_MIN & " and " & ILE_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ILE_NCW = value
        End Set
    End Property

    Public Property VAL_NCW() As Single
        Get
            Return _VAL_NCW
        End Get
        Set(ByVal value As Single)
            If value < VAL_NCW_MIN Or value > VAL_NCW_MAX Then
                ErrorMsg = "Invalid VAL_NCW Value" & vbNewLine
                ErrorMsg &= "VAL_NCW must be between " & VAL_NCW_MIN & " and " & VAL_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _VAL_NCW = value
        End Set
    End Property

    Public Property HIS_NCW() As Single
        Get
            Return _HIS_NCW
        End Get
        Set(ByVal value As Single)
            ' Only the two strict comparisons decide rejection. A value equal to either HIS_NCW
            ' bound is stored.
            If value < HIS_NCW_MIN Or value > HIS_NCW_MAX Then
                ErrorMsg = "Invalid HIS_NCW Value" & vbNewLine
                ErrorMsg &= "HIS_NCW must be between " & HIS_NCW_MIN & " and " & HIS_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _HIS_NCW = value
        End Set
    End Property

    Public Property PHE_NCW() As Single
        Get
            Return _PHE_NCW
        End Get
        Set(ByVal value As Single)
            If value < PHE_NCW_MIN Or value > PHE_NCW_MAX Then
                ErrorMsg = "Invalid PHE_NCW Value" & vbNewLine
                ErrorMsg &= "PHE_NCW must be between " & PHE_NCW_MIN & " and " & PHE_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_NCW = value
        End Set
    End Property

    Public Property TRP_NCW() As Single
        Get
            Return _TRP_NCW
        End Get
        Set(ByVal value As Single)
            ' TRP_NCW closes the NCW group. Nothing here enforces any relation between the NCW
            ' values and their CW counterparts.
            If value < TRP_NCW_MIN Or value > TRP_NCW_MAX Then
                ErrorMsg = "Invalid TRP_NCW Value" & vbNewLine
                ErrorMsg &= "TRP_NCW must be between " & TRP_NCW_MIN & " and " & TRP_NCW_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_NCW = value
        End Set
    End Property
#End Region


#Region " Averages "

    ''' <summary>
    ''' The Avg values are stored like the others, not computed from the CW and NCW values. Setting
    ''' MET_CW or MET_NCW leaves MET_Avg unchanged, and only MET, LYS, ARG and THR have Avg
    ''' properties.
    ''' </summary>
    Public Property MET_Avg() As Single
        Get
            Return _MET_Avg
        End Get
        Set(ByVal value As Single)
            ' MET_Avg is checked against its own MET_Avg_MIN and MET_Avg_MAX. It is not checked
            ' against the current MET_CW or MET_NCW values.
            If value < MET_Avg_MIN Or value > MET_Avg_MAX Then
                ErrorMsg = "Invalid MET_Avg Value" & vbNewLine
                ErrorMsg &= "MET_Avg must be between " & MET_Avg_MIN & " and " & MET_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _MET_Avg = value
        End Set
    End Property
    Public Property LYS_Avg() As Single
        Get
            Return _LYS_Avg
        End Get
        Set(ByVal value As Single)
            ' If the bounds were 0 and 1, then LYS_Avg = 0.5 would be stored and LYS_Avg = 2 would
            ' throw with both bounds in the message.
            If value < LYS_Avg_MIN Or value > LYS_Avg_MAX Then
                ErrorMsg = "Invalid LYS_Avg Value" & vbNewLine
                ErrorMsg &= "LYS_Avg must be between " & LYS_Avg_MIN & " and " & LYS_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LYS_Avg = value
        End Set
    End Property
    Public Property ARG_Avg() As Single
        Get
            Return _ARG_Avg
        End Get
        Set(ByVal value As Single)
            ' A failure here overwrites ErrorMsg with this property's text, replacing whatever
            ' message an earlier failed setter left.
            If value < ARG_Avg_MIN Or value > ARG_Avg_MAX Then
                ErrorMsg = "Invalid ARG_Avg Value" & vbNewLine
                ErrorMsg &= "ARG_Avg must be between " & ARG_Avg_MIN & " and " & ARG_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ARG_Avg = value
        End Set
    End Property
    Public Property THR_Avg() As Single
        Get
            Return _THR_Avg
        End Get
        Set(ByVal value As Single)
            ' THR_Avg is the last validated property in this part of the class. It follows the
            ' same inclusive-bounds rule as every setter above.
            If value < THR_Avg_MIN Or value > THR_Avg_MAX Then
                ErrorMsg = "Invalid THR_Avg Value" & vbNewLine
                ErrorMsg &= "THR_Avg must be between " & THR_Avg_MIN & " and " & THR_Avg_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' The store happens only after both comparisons pass, so _THR_Avg always holds either
            ' its prior value or one inside the THR_Avg range at the time of assignment.
            _THR_Avg = value
        End Set
    End Property

#End Region


End Class
