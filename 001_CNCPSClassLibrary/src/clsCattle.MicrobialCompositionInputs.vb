' Holds a block of Single-valued inputs on clsCattle as properties whose setters range-check each
' incoming value before storing it. Each property pairs with an underscore-prefixed backing field
' and with _MIN and _MAX members of the same name. A value inside the inclusive range is stored
' and nothing else changes. A value outside it writes a two-line message into the class's ErrorMsg
' member and throws System.ApplicationException with the same text, and the stored value is left
' as it was. Getters return the backing field with no check, and no setter reads or writes another
' of these properties, so they may be set in any order.
Partial Public Class clsCattle

    ''' <summary>
    ''' A value is accepted when FC_ID_BNA_MIN &lt;= Value &lt;= FC_ID_BNA_MAX, because the test
    ''' rejects only values strictly below or strictly above a bound. If the bounds were 0 and 1,
    ''' then 0 and 1 would both be stored, while -0.01 and 1.01 would throw.
    ''' </summary>
    Public Property FC_ID_BNA() As Single
        Set(ByVal Value As Single)
            ' VB's Or evaluates both comparisons even when the first is already True, which here
            ' gives the same result as OrElse. A NaN argument makes both comparisons False, so it
            ' falls through to the Else branch and is stored.
            If Value < FC_ID_BNA_MIN Or Value > FC_ID_BNA_MAX Then
                ' Plain assignment discards any text ErrorMsg held from an earlier failure, so the
                ' message describes only the current rejection. The next line then appends the
                ' range text.
                ErrorMsg = "Invalid FC_ID_BNA Value" & vbCrLf
                ' CStr formats the bounds using the current culture, so the decimal separator in
                ' this message follows the thread's culture settings. For example, it is a comma
                ' under many European cultures.
                ErrorMsg += "FC_ID_BNA must be between " & CStr(FC_ID_BNA_MIN) & " and " & CStr(FC_ID_BNA_MAX) & "."
                ' Throwing ends the setter before the Else branch, so _FC_ID_BNA keeps its
                ' previous value. The exception receives the string ErrorMsg holds at this moment,
                ' and because strings are immutable, later changes to ErrorMsg do not alter the
                ' exception's Message.
                Throw New System.ApplicationException(ErrorMsg)
            Else
                ' This line is reached only for an in-range value. A successful set does not clear
                ' ErrorMsg, so text from an earlier failure of any property in this file stays
                ' there.
                _FC_ID_BNA = Value
            End If
        End Set

        Get
            ' Reading does no range check. If other code in the class assigns _FC_ID_BNA directly,
            ' that value is returned as it is, whether or not it lies within the bounds.
            Return (_FC_ID_BNA)
        End Get
    End Property
    ''' <summary>
    ''' Adding a property of this kind needs four matching pieces: the property, its underscore
    ''' backing field, and the _MIN and _MAX members the setter names. The message strings must also
    ''' be edited by hand, since they spell the name out literally.
    ''' </summary>
    Public Property FC_ID_CW() As Single
        Set(ByVal Value As Single)
            ' If FC_ID_CW_MIN were greater than FC_ID_CW_MAX, every value would fail one of the
            ' two tests, so this setter would throw on every call.
            If Value < FC_ID_CW_MIN Or Value > FC_ID_CW_MAX Then
                ErrorMsg = "Invalid FC_ID_CW Value" & vbCrLf
                ErrorMsg += "FC_ID_CW must be between " & CStr(FC_ID_CW_MIN) & " and " & CStr(FC_ID_CW_MAX) & "."
                ' Nothing here catches the exception. When a caller assigns several of these
                ' properties in sequence, the ones assigned before the failing one keep their new
                ' values, because nothing rolls them back.
                Throw New System.ApplicationException(ErrorMsg)
            Else
                ' The bounds are read only at assignment time. A value stored here is not checked
                ' again if FC_ID_CW_MIN or FC_ID_CW_MAX change afterwards.
                _FC_ID_CW = Value
            End If
        End Set

        Get
            ' The parentheses around the return value only group the expression and do not convert
            ' it.
            Return (_FC_ID_CW)
        End Get
    End Property
    ''' <summary>
    ''' Value is declared Single, so an argument of a wider type becomes a Single before the
    ''' comparison. As a worked case, if FC_ID_CHO_MAX were 1, a Double 1.00000001 would round to
    ''' exactly 1.0 as a Single and be accepted. A Double 1.0001 would stay above 1 and throw.
    ''' </summary>
    Public Property FC_ID_CHO() As Single
        Set(ByVal Value As Single)
            ' Infinite inputs are rejected whenever the bounds are finite. Positive infinity is
            ' greater than any finite FC_ID_CHO_MAX, and negative infinity is less than any finite
            ' FC_ID_CHO_MIN.
            If Value < FC_ID_CHO_MIN Or Value > FC_ID_CHO_MAX Then
                ErrorMsg = "Invalid FC_ID_CHO Value" & vbCrLf
                ' The range sentence lands on a second line after the vbCrLf
                ' carriage-return/line-feed pair. The full message therefore reads as a line
                ' naming the property, followed by a line giving the allowed range.
                ErrorMsg += "FC_ID_CHO must be between " & CStr(FC_ID_CHO_MIN) & " and " & CStr(FC_ID_CHO_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_CHO = Value
            End If
        End Set

        Get
            Return (_FC_ID_CHO)
        End Get
    End Property
    Public Property FC_ID_Fat() As Single
        Set(ByVal Value As Single)
            ' Negative zero compares equal to zero. With a lower bound of 0, the value -0 passes
            ' the first test and is stored as -0.
            If Value < FC_ID_Fat_MIN Or Value > FC_ID_Fat_MAX Then
                ErrorMsg = "Invalid FC_ID_Fat Value" & vbCrLf
                ErrorMsg += "FC_ID_Fat must be between " & CStr(FC_ID_Fat_MIN) & " and " & CStr(FC_ID_Fat_MAX) & "."
                ' A caller that catches this exception finds the text in its Message property. The
                ' caller can also read the text afterwards from ErrorMsg, which keeps it until the
                ' next failing setter overwrites it.
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_Fat = Value
            End If
        End Set

        Get
            Return (_FC_ID_Fat)
        End Get
    End Property
    Public Property FC_ID_Ash() As Single
        Set(ByVal Value As Single)
            If Value < FC_ID_Ash_MIN Or Value > FC_ID_Ash_MAX Then
                ErrorMsg = "Invalid FC_ID_Ash Value" & vbCrLf
                ErrorMsg += "FC_ID_Ash must be between " & CStr(FC_ID_Ash_MIN) & " and " & CStr(FC_ID_Ash_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_Ash = Value
            End If
        End Set

        Get
            Return (_FC_ID_Ash)
        End Get
    End Property
    Public Property NFC_CP() As Single
        Set(ByVal Value As Single)
            ' The failing condition and the message text use the same NFC_CP_MIN and NFC_CP_MAX
            ' members. The range reported to the caller is therefore the exact range the test
            ' applied.
            If Value < NFC_CP_MIN Or Value > NFC_CP_MAX Then
                ErrorMsg = "Invalid NFC_CP Value" & vbCrLf
                ErrorMsg += "NFC_CP must be between " & CStr(NFC_CP_MIN) & " and " & CStr(NFC_CP_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                ' The backing field is written only after both tests pass. An out-of-range input
                ' is never clamped to the nearest bound, and no partial value is stored.
                _NFC_CP = Value
            End If
        End Set

        Get
            Return (_NFC_CP)
        End Get
    End Property
    Public Property NFC_TP() As Single
        Set(ByVal Value As Single)
            ' Each setter repeats this two-bound test inline. Changing the rule, for instance
            ' making one bound exclusive, means editing every setter in the file.
            If Value < NFC_TP_MIN Or Value > NFC_TP_MAX Then
                ErrorMsg = "Invalid NFC_TP Value" & vbCrLf
                ErrorMsg += "NFC_TP must be between " & CStr(NFC_TP_MIN) & " and " & CStr(NFC_TP_MAX) & "."
                ' The exception type is ApplicationException, not ArgumentOutOfRangeException. A
                ' caller that filters on ArgumentException types will not catch it.
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_TP = Value
            End If
        End Set

        Get
            Return (_NFC_TP)
        End Get
    End Property
    Public Property NFC_CW() As Single
        Set(ByVal Value As Single)
            If Value < NFC_CW_MIN Or Value > NFC_CW_MAX Then
                ErrorMsg = "Invalid NFC_CW Value" & vbCrLf
                ErrorMsg += "NFC_CW must be between " & CStr(NFC_CW_MIN) & " and " & CStr(NFC_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                ' Assigning the same value twice simply stores it again. There is no change
                ' detection, and no other code is notified when the field changes.
                _NFC_CW = Value
            End If
        End Set

        Get
            ' Reading this property never throws and never touches ErrorMsg; only the setter takes
            ' part in validation.
            Return (_NFC_CW)
        End Get
    End Property
    Public Property NFC_NA() As Single
        Set(ByVal Value As Single)
            ' Every setter in this file writes the same ErrorMsg member on failure. After a run of
            ' assignments, ErrorMsg reflects only the latest rejection, not a list of all of them.
            If Value < NFC_NA_MIN Or Value > NFC_NA_MAX Then
                ErrorMsg = "Invalid NFC_NA Value" & vbCrLf
                ErrorMsg += "NFC_NA must be between " & CStr(NFC_NA_MIN) & " and " & CStr(NFC_NA_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_NA = Value
            End If
        End Set

        Get
            Return (_NFC_NA)
        End Get
    End Property
    Public Property NFC_Sugar() As Single
        Set(ByVal Value As Single)
            ' A value outside the range by a tiny amount is rejected exactly as a large one is.
            ' There is no tolerance band around NFC_Sugar_MIN or NFC_Sugar_MAX.
            If Value < NFC_Sugar_MIN Or Value > NFC_Sugar_MAX Then
                ErrorMsg = "Invalid NFC_Sugar Value" & vbCrLf
                ErrorMsg += "NFC_Sugar must be between " & CStr(NFC_Sugar_MIN) & " and " & CStr(NFC_Sugar_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_Sugar = Value
            End If
        End Set

        Get
            Return (_NFC_Sugar)
        End Get
    End Property
    Public Property NFC_StarchLike() As Single
        Set(ByVal Value As Single)
            ' The full name, including the mixed-case StarchLike, appears verbatim in the message
            ' literals below. Renaming the property does not update the text the caller sees
            ' unless those literals are edited too.
            If Value < NFC_StarchLike_MIN Or Value > NFC_StarchLike_MAX Then
                ErrorMsg = "Invalid NFC_StarchLike Value" & vbCrLf
                ErrorMsg += "NFC_StarchLike must be between " & CStr(NFC_StarchLike_MIN) & " and " & CStr(NFC_StarchLike_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_StarchLike = Value
            End If
        End Set

        Get
            Return (_NFC_StarchLike)
        End Get
    End Property
    Public Property NFC_CHO() As Single
        Set(ByVal Value As Single)
            ' Traced with bounds of 10 and 40 as an example: 9.99 fails the first test and throws,
            ' 10 and 40 pass both tests, and 40.01 fails the second test and throws. Either
            ' failure produces the same message and exception type, so the caller cannot tell from
            ' the exception whether the value was too low or too high.
            If Value < NFC_CHO_MIN Or Value > NFC_CHO_MAX Then
                ErrorMsg = "Invalid NFC_CHO Value" & vbCrLf
                ErrorMsg += "NFC_CHO must be between " & CStr(NFC_CHO_MIN) & " and " & CStr(NFC_CHO_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_CHO = Value
            End If
        End Set

        Get
            Return (_NFC_CHO)
        End Get
    End Property
    Public Property NFC_Fat() As Single
        Set(ByVal Value As Single)
            If Value < NFC_Fat_MIN Or Value > NFC_Fat_MAX Then
                ErrorMsg = "Invalid NFC_Fat Value" & vbCrLf
                ErrorMsg += "NFC_Fat must be between " & CStr(NFC_Fat_MIN) & " and " & CStr(NFC_Fat_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_Fat = Value
            End If
        End Set

        Get
            Return (_NFC_Fat)
        End Get
    End Property
    Public Property NFC_Ash() As Single
        Set(ByVal Value As Single)
            If Value < NFC_Ash_MIN Or Value > NFC_Ash_MAX Then
                ErrorMsg = "Invalid NFC_Ash Value" & vbCrLf
                ErrorMsg += "NFC_Ash must be between " & CStr(NFC_Ash_MIN) & " and " & CStr(NFC_Ash_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_Ash = Value
            End If
        End Set

        Get
            Return (_NFC_Ash)
        End Get
    End Property
    Public Property NFC_ID_TP() As Single
        Set(ByVal Value As Single)
            ' NFC_ID_TP is checked against NFC_ID_TP_MIN and NFC_ID_TP_MAX, not against the NFC_TP
            ' bounds, even though the names overlap. Each property has its own pair of bounds.
            If Value < NFC_ID_TP_MIN Or Value > NFC_ID_TP_MAX Then
                ErrorMsg = "Invalid NFC_ID_TP Value" & vbCrLf
                ErrorMsg += "NFC_ID_TP must be between " & CStr(NFC_ID_TP_MIN) & " and " & CStr(NFC_ID_TP_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_ID_TP = Value
            End If
        End Set

        Get
            Return (_NFC_ID_TP)
        End Get
    End Property
    Public Property NFC_ID_BNA() As Single
        Set(ByVal Value As Single)
            ' NFC_ID_BNA and FC_ID_BNA likewise have separate bounds and separate backing fields.
            ' Setting one leaves the other unchanged.
            If Value < NFC_ID_BNA_MIN Or Value > NFC_ID_BNA_MAX Then
                ErrorMsg = "Invalid NFC_ID_BNA Value" & vbCrLf
                ErrorMsg += "NFC_ID_BNA must be between " & CStr(NFC_ID_BNA_MIN) & " and " & CStr(NFC_ID_BNA_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_ID_BNA = Value
            End If
        End Set

        Get
            Return (_NFC_ID_BNA)
        End Get
    End Property
    Public Property NFC_ID_CW() As Single
        Set(ByVal Value As Single)
            If Value < NFC_ID_CW_MIN Or Value > NFC_ID_CW_MAX Then
                ErrorMsg = "Invalid NFC_ID_CW Value" & vbCrLf
                ErrorMsg += "NFC_ID_CW must be between " & CStr(NFC_ID_CW_MIN) & " and " & CStr(NFC_ID_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_ID_CW = Value
            End If
        End Set

        Get
            Return (_NFC_ID_CW)
        End Get
    End Property
    Public Property NFC_ID_CHO() As Single
        Set(ByVal Value As Single)
            ' ID_CHO, FC_ID_CHO and NFC_ID_CHO are three independent properties. None of these
            ' setters checks a sum, ratio or any other relation among them.
            If Value < NFC_ID_CHO_MIN Or Value > NFC_ID_CHO_MAX Then
                ErrorMsg = "Invalid NFC_ID_CHO Value" & vbCrLf
                ErrorMsg += "NFC_ID_CHO must be between " & CStr(NFC_ID_CHO_MIN) & " and " & CStr(NFC_ID_CHO_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_ID_CHO = Value
            End If
        End Set

        Get
            Return (_NFC_ID_CHO)
        End Get
    End Property
    Public Property NFC_ID_Fat() As Single
        Set(ByVal Value As Single)
            If Value < NFC_ID_Fat_MIN Or Value > NFC_ID_Fat_MAX Then
                ErrorMsg = "Invalid NFC_ID_Fat Value" & vbCrLf
                ErrorMsg += "NFC_ID_Fat must be between " & CStr(NFC_ID_Fat_MIN) & " and " & CStr(NFC_ID_Fat_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_ID_Fat = Value
            End If
        End Set

        Get
            Return (_NFC_ID_Fat)
        End Get
    End Property
    Public Property NFC_ID_Ash() As Single
        Set(ByVal Value As Single)
            If Value < NFC_ID_Ash_MIN Or Value > NFC_ID_Ash_MAX Then
                ErrorMsg = "Invalid NFC_ID_Ash Value" & vbCrLf
                ErrorMsg += "NFC_ID_Ash must be between " & CStr(NFC_ID_Ash_MIN) & " and " & CStr(NFC_ID_Ash_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_ID_Ash = Value
            End If
        End Set

        Get
            Return (_NFC_ID_Ash)
        End Get
    End Property
    Public Property ID_TP() As Single
        Set(ByVal Value As Single)
            ' The ID_ names starting here also appear inside FC_ID_ and NFC_ID_ names. A text
            ' search for ID_TP also matches NFC_ID_TP and ID_TP_MIN, so edits by find-and-replace
            ' need whole-word matching.
            If Value < ID_TP_MIN Or Value > ID_TP_MAX Then
                ErrorMsg = "Invalid ID_TP Value" & vbCrLf
                ErrorMsg += "ID_TP must be between " & CStr(ID_TP_MIN) & " and " & CStr(ID_TP_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ID_TP = Value
            End If
        End Set

        Get
            Return (_ID_TP)
        End Get
    End Property
    Public Property ID_BNA() As Single
        Set(ByVal Value As Single)
            If Value < ID_BNA_MIN Or Value > ID_BNA_MAX Then
                ErrorMsg = "Invalid ID_BNA Value" & vbCrLf
                ErrorMsg += "ID_BNA must be between " & CStr(ID_BNA_MIN) & " and " & CStr(ID_BNA_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ID_BNA = Value
            End If
        End Set

        Get
            Return (_ID_BNA)
        End Get
    End Property
    Public Property ID_CW() As Single
        Set(ByVal Value As Single)
            If Value < ID_CW_MIN Or Value > ID_CW_MAX Then
                ErrorMsg = "Invalid ID_CW Value" & vbCrLf
                ErrorMsg += "ID_CW must be between " & CStr(ID_CW_MIN) & " and " & CStr(ID_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ID_CW = Value
            End If
        End Set

        Get
            Return (_ID_CW)
        End Get
    End Property
    Public Property ID_CHO() As Single
        Set(ByVal Value As Single)
            If Value < ID_CHO_MIN Or Value > ID_CHO_MAX Then
                ErrorMsg = "Invalid ID_CHO Value" & vbCrLf
                ErrorMsg += "ID_CHO must be between " & CStr(ID_CHO_MIN) & " and " & CStr(ID_CHO_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ID_CHO = Value
            End If
        End Set

        Get
            Return (_ID_CHO)
        End Get
    End Property
    Public Property ID_Fat() As Single
        Set(ByVal Value As Single)
            If Value < ID_Fat_MIN Or Value > ID_Fat_MAX Then
                ErrorMsg = "Invalid ID_Fat Value" & vbCrLf
                ErrorMsg += "ID_Fat must be between " & CStr(ID_Fat_MIN) & " and " & CStr(ID_Fat_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ID_Fat = Value
            End If
        End Set

        Get
            Return (_ID_Fat)
        End Get
    End Property
    Public Property ID_Ash() As Single
        Set(ByVal Value As Single)
            If Value < ID_Ash_MIN Or Value > ID_Ash_MAX Then
                ErrorMsg = "Invalid ID_Ash Value" & vbCrLf
                ErrorMsg += "ID_Ash must be between " & CStr(ID_Ash_MIN) & " and " & CStr(ID_Ash_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ID_Ash = Value
            End If
        End Set

        Get
            Return (_ID_Ash)
        End Get
    End Property
    ''' <summary>
    ''' From here on, the properties form a _CW set and an _NCW set, each with the same ten prefixes
    ''' from MET through TRP. Each property in the two sets has its own bounds, so MET_CW and
    ''' MET_NCW may have different allowed ranges.
    ''' </summary>
    Public Property MET_CW() As Single
        Set(ByVal Value As Single)
            If Value < MET_CW_MIN Or Value > MET_CW_MAX Then
                ErrorMsg = "Invalid MET_CW Value" & vbCrLf
                ErrorMsg += "MET_CW must be between " & CStr(MET_CW_MIN) & " and " & CStr(MET_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MET_CW = Value
            End If
        End Set

        Get
            Return (_MET_CW)
        End Get
    End Property
    Public Property LYS_CW() As Single
        Set(ByVal Value As Single)
            If Value < LYS_CW_MIN Or Value > LYS_CW_MAX Then
                ErrorMsg = "Invalid LYS_CW Value" & vbCrLf
                ErrorMsg += "LYS_CW must be between " & CStr(LYS_CW_MIN) & " and " & CStr(LYS_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _LYS_CW = Value
            End If
        End Set

        Get
            Return (_LYS_CW)
        End Get
    End Property
    Public Property ARG_CW() As Single
        Set(ByVal Value As Single)
            If Value < ARG_CW_MIN Or Value > ARG_CW_MAX Then
                ErrorMsg = "Invalid ARG_CW Value" & vbCrLf
                ErrorMsg += "ARG_CW must be between " & CStr(ARG_CW_MIN) & " and " & CStr(ARG_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ARG_CW = Value
            End If
        End Set

        Get
            Return (_ARG_CW)
        End Get
    End Property
    Public Property THR_CW() As Single
        Set(ByVal Value As Single)
            If Value < THR_CW_MIN Or Value > THR_CW_MAX Then
                ErrorMsg = "Invalid THR_CW Value" & vbCrLf
                ErrorMsg += "THR_CW must be between " & CStr(THR_CW_MIN) & " and " & CStr(THR_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _THR_CW = Value
            End If
        End Set

        Get
            Return (_THR_CW)
        End Get
    End Property
    Public Property LEU_CW() As Single
        Set(ByVal Value As Single)
            If Value < LEU_CW_MIN Or Value > LEU_CW_MAX Then
                ErrorMsg = "Invalid LEU_CW Value" & vbCrLf
                ErrorMsg += "LEU_CW must be between " & CStr(LEU_CW_MIN) & " and " & CStr(LEU_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _LEU_CW = Value
            End If
        End Set

        Get
            Return (_LEU_CW)
        End Get
    End Property
    Public Property ILE_CW() As Single
        Set(ByVal Value As Single)
            If Value < ILE_CW_MIN Or Value > ILE_CW_MAX Then
                ErrorMsg = "Invalid ILE_CW Value" & vbCrLf
                ErrorMsg += "ILE_CW must be between " & CStr(ILE_CW_MIN) & " and " & CStr(ILE_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ILE_CW = Value
            End If
        End Set

        Get
            Return (_ILE_CW)
        End Get
    End Property
    Public Property VAL_CW() As Single
        Set(ByVal Value As Single)
            If Value < VAL_CW_MIN Or Value > VAL_CW_MAX Then
                ErrorMsg = "Invalid VAL_CW Value" & vbCrLf
                ErrorMsg += "VAL_CW must be between " & CStr(VAL_CW_MIN) & " and " & CStr(VAL_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _VAL_CW = Value
            End If
        End Set

        Get
            Return (_VAL_CW)
        End Get
    End Property
    Public Property HIS_CW() As Single
        Set(ByVal Value As Single)
            If Value < HIS_CW_MIN Or Value > HIS_CW_MAX Then
                ' As an example, with bounds 0 and 5, setting HIS_CW to 6 gives the message
                ' "Invalid HIS_CW Value". On the next line it reads "HIS_CW must be between 0 and
                ' 5."
                ErrorMsg = "Invalid HIS_CW Value" & vbCrLf
                ErrorMsg += "HIS_CW must be between " & CStr(HIS_CW_MIN) & " and " & CStr(HIS_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _HIS_CW = Value
            End If
        End Set

        Get
            Return (_HIS_CW)
        End Get
    End Property
    Public Property PHE_CW() As Single
        Set(ByVal Value As Single)
            If Value < PHE_CW_MIN Or Value > PHE_CW_MAX Then
                ErrorMsg = "Invalid PHE_CW Value" & vbCrLf
                ErrorMsg += "PHE_CW must be between " & CStr(PHE_CW_MIN) & " and " & CStr(PHE_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _PHE_CW = Value
            End If
        End Set

        Get
            Return (_PHE_CW)
        End Get
    End Property
    Public Property TRP_CW() As Single
        Set(ByVal Value As Single)
            If Value < TRP_CW_MIN Or Value > TRP_CW_MAX Then
                ErrorMsg = "Invalid TRP_CW Value" & vbCrLf
                ErrorMsg += "TRP_CW must be between " & CStr(TRP_CW_MIN) & " and " & CStr(TRP_CW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _TRP_CW = Value
            End If
        End Set

        Get
            Return (_TRP_CW)
        End Get
    End Property
    Public Property MET_NCW() As Single
        Set(ByVal Value As Single)
            If Value < MET_NCW_MIN Or Value > MET_NCW_MAX Then
                ErrorMsg = "Invalid MET_NCW Value" & vbCrLf
                ' CStr renders a Single bound such as 0.00001 as 1E-05. Very small or very large
                ' bounds therefore appear in scientific notation in this message.
                ErrorMsg += "MET_NCW must be between " & CStr(MET_NCW_MIN) & " and " & CStr(MET_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _MET_NCW = Value
            End If
        End Set

        Get
            Return (_MET_NCW)
        End Get
    End Property
    Public Property LYS_NCW() As Single
        Set(ByVal Value As Single)
            If Value < LYS_NCW_MIN Or Value > LYS_NCW_MAX Then
                ErrorMsg = "Invalid LYS_NCW Value" & vbCrLf
                ErrorMsg += "LYS_NCW must be between " & CStr(LYS_NCW_MIN) & " and " & CStr(LYS_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _LYS_NCW = Value
            End If
        End Set

        Get
            Return (_LYS_NCW)
        End Get
    End Property
    Public Property ARG_NCW() As Single
        Set(ByVal Value As Single)
            ' If ARG_NCW_MIN equals ARG_NCW_MAX, exactly one value passes both tests, and any
            ' other value throws.
            If Value < ARG_NCW_MIN Or Value > ARG_NCW_MAX Then
                ErrorMsg = "Invalid ARG_NCW Value" & vbCrLf
                ErrorMsg += "ARG_NCW must be between " & CStr(ARG_NCW_MIN) & " and " & CStr(ARG_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ARG_NCW = Value
            End If
        End Set

        Get
            Return (_ARG_NCW)
        End Get
    End Property
    Public Property THR_NCW() As Single
        Set(ByVal Value As Single)
            If Value < THR_NCW_MIN Or Value > THR_NCW_MAX Then
                ErrorMsg = "Invalid THR_NCW Value" & vbCrLf
                ErrorMsg += "THR_NCW must be between " & CStr(THR_NCW_MIN) & " and " & CStr(THR_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _THR_NCW = Value
            End If
        End Set

        Get
            Return (_THR_NCW)
        End Get
    End Property
    Public Property LEU_NCW() As Single
        Set(ByVal Value As Single)
            If Value < LEU_NCW_MIN Or Value > LEU_NCW_MAX Then
                ErrorMsg = "Invalid LEU_NCW Value" & vbCrLf
                ErrorMsg += "LEU_NCW must be between " & CStr(LEU_NCW_MIN) & " and " & CStr(LEU_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _LEU_NCW = Value
            End If
        End Set

        Get
            Return (_LEU_NCW)
        End Get
    End Property
    Public Property ILE_NCW() As Single
        Set(ByVal Value As Single)
            If Value < ILE_NCW_MIN Or Value > ILE_NCW_MAX Then
                ErrorMsg = "Invalid ILE_NCW Value" & vbCrLf
                ErrorMsg += "ILE_NCW must be between " & CStr(ILE_NCW_MIN) & " and " & CStr(ILE_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ILE_NCW = Value
            End If
        End Set

        Get
            Return (_ILE_NCW)
        End Get
    End Property
    Public Property VAL_NCW() As Single
        Set(ByVal Value As Single)
            If Value < VAL_NCW_MIN Or Value > VAL_NCW_MAX Then
                ErrorMsg = "Invalid VAL_NCW Value" & vbCrLf
                ErrorMsg += "VAL_NCW must be between " & CStr(VAL_NCW_MIN) & " and " & CStr(VAL_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _VAL_NCW = Value
            End If
        End Set

        Get
            Return (_VAL_NCW)
        End Get
    End Property
    Public Property HIS_NCW() As Single
        Set(ByVal Value As Single)
            If Value < HIS_NCW_MIN Or Value > HIS_NCW_MAX Then
                ErrorMsg = "Invalid HIS_NCW Value" & vbCrLf
                ErrorMsg += "HIS_NCW must be between " & CStr(HIS_NCW_MIN) & " and " & CStr(HIS_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _HIS_NCW = Value
            End If
        End Set

        Get
            Return (_HIS_NCW)
        End Get
    End Property
    Public Property PHE_NCW() As Single
        Set(ByVal Value As Single)
            If Value < PHE_NCW_MIN Or Value > PHE_NCW_MAX Then
                ErrorMsg = "Invalid PHE_NCW Value" & vbCrLf
                ErrorMsg += "PHE_NCW must be between " & CStr(PHE_NCW_MIN) & " and " & CStr(PHE_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _PHE_NCW = Value
            End If
        End Set

        Get
            Return (_PHE_NCW)
        End Get
    End Property
    Public Property TRP_NCW() As Single
        Set(ByVal Value As Single)
            If Value < TRP_NCW_MIN Or Value > TRP_NCW_MAX Then
                ErrorMsg = "Invalid TRP_NCW Value" & vbCrLf
                ErrorMsg += "TRP_NCW must be between " & CStr(TRP_NCW_MIN) & " and " & CStr(TRP_NCW_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _TRP_NCW = Value
            End If
        End Set

        Get
            ' Like every getter here, this read can happen before any set. It then returns the
            ' field's current content, which is 0 unless the field is initialized or written
            ' elsewhere, and it is not compared against TRP_NCW_MIN.
            Return (_TRP_NCW)
        End Get
    End Property
End Class
