Imports C1.C1Report
Imports System.Windows.Forms
Imports C1.Win.C1Report

Partial Public Class clsSettings

#Region " Data "

  ''' <summary>
  ''' Holds model settings as properties that callers read and write between runs: three Boolean
  ''' switches plus one more further down, a string that selects one of two kd sources, and many
  ''' Single constants and composition values for the fibre (FC) and non-fibre (NFC) groups. Every
  ''' Single property follows the same pattern. The setter compares the incoming value against that
  ''' property's own _MIN and _MAX bounds. It writes a two-line message into the shared ErrorMsg
  ''' member and throws an ApplicationException when the value is outside them. Otherwise it stores
  ''' the value in a private backing field. The Boolean switches take any value and default to False
  ''' until assigned.
  ''' </summary>
  Public Property Use_Avg_Bact_AA_Comp As Boolean
  Public Property Use_Bact_Ash_Adjust As Boolean
  Public Property Use_Pitt_CHO_B3_kd_Adj As Boolean
  Public Property km_FC() As Single
    Get
      Return _km_FC
    End Get
    Set(ByVal Value As Single)
      ' Both bounds are inclusive, because only strictly-less or strictly-greater values are
      ' rejected. With bounds of 0 and 1, for example, 0 and 1 are stored, while -0.01 and 1.01
      ' throw. A NaN value makes both comparisons False, so it passes this check and is stored.
      If Value < km_FC_MIN Or Value > km_FC_MAX Then
        ' The plain assignment here, followed by &= on the next line, replaces whatever an earlier
        ' rejection left in ErrorMsg. After a failed set, ErrorMsg holds only the message for the
        ' most recent rejected value, and it stays there after the exception.
        ErrorMsg = "Invalid km_FC Value" & vbCrLf
        ErrorMsg &= "km_FC must be between " & km_FC_MIN & " and " & km_FC_MAX & "."
        ' The throw comes before the assignment below, so a rejected value leaves the previously
        ' stored km_FC untouched. Callers that catch the exception can keep using the old value.
        Throw New ApplicationException(ErrorMsg)
      End If
      ' This line is reached only when the value passed the inclusive range check above.
      _km_FC = Value
    End Set
  End Property
  Public Property km_NFC() As Single
    Get
      Return _km_NFC
    End Get
    Set(ByVal Value As Single)
      ' These are the same inclusive bounds as the other setters. A value exactly equal to
      ' km_NFC_MAX, for example, is accepted.
      If Value < km_NFC_MIN Or Value > km_NFC_MAX Then
        ErrorMsg = "Invalid km_NFC Value" & vbCrLf
        ErrorMsg &= "km_NFC must be between " & km_NFC_MIN & " and " & km_NFC_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _km_NFC = Value
    End Set
  End Property
  Public Property Yld_FC() As Single
    Get
      Return _Yld_FC
    End Get
    Set(ByVal Value As Single)
      ' The message is built by concatenating the Single bounds into text. The numbers therefore
      ' appear in the current culture's number format, for instance with a comma decimal separator
      ' on some systems.
      If Value < Yld_FC_MIN Or Value > Yld_FC_MAX Then
        ErrorMsg = "Invalid Yld_FC Value" & vbCrLf
        ErrorMsg &= "Yld_FC must be between " & Yld_FC_MIN & " and " & Yld_FC_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _Yld_FC = Value
    End Set
  End Property
  Public Property Yld_NFC() As Single
    Get
      Return _Yld_NFC
    End Get
    Set(ByVal Value As Single)
      If Value < Yld_NFC_MIN Or Value > Yld_NFC_MAX Then
        ErrorMsg = "Invalid Yld_NFC Value" & vbCrLf
        ErrorMsg &= "Yld_NFC must be between " & Yld_NFC_MIN & " and " & Yld_NFC_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _Yld_NFC = Value
    End Set
  End Property
  ''' <summary>
  ''' MVA_kp_Switch is an auto-implemented Boolean with no validation. It reads False until a caller
  ''' sets it, and any value is accepted.
  ''' </summary>
  Public Property MVA_kp_Switch As Boolean
  ''' <summary>
  ''' The nitrogen constants for tissue, milk, feed and microbes each have independent bounds.
  ''' Setting one never changes or re-checks the others.
  ''' </summary>
  Public Property N_Tissue_Constant() As Single
    Get
      Return _N_Tissue_Constant
    End Get
    Set(ByVal Value As Single)
      ' If the check fails, N_Tissue_Constant keeps its earlier value, and ErrorMsg then names
      ' N_Tissue_Constant in both lines of the message.
      If Value < N_Tissue_Constant_MIN Or Value > N_Tissue_Constant_MAX Then
        ErrorMsg = "Invalid N_Tissue_Constant Value" & vbCrLf
        ErrorMsg &= "N_Tissue_Constant must be between " & N_Tissue_Constant_MIN & " and " & N_Tissue_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _N_Tissue_Constant = Value
    End Set
  End Property
  Public Property N_Milk_Constant() As Single
    Get
      Return _N_Milk_Constant
    End Get
    Set(ByVal Value As Single)
      If Value < N_Milk_Constant_MIN Or Value > N_Milk_Constant_MAX Then
        ErrorMsg = "Invalid N_Milk_Constant Value" & vbCrLf
        ErrorMsg &= "N_Milk_Constant must be between " & N_Milk_Constant_MIN & " and " & N_Milk_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _N_Milk_Constant = Value
    End Set
  End Property
  Public Property N_Feed_Constant() As Single
    Get
      Return _N_Feed_Constant
    End Get
    Set(ByVal Value As Single)
      If Value < N_Feed_Constant_MIN Or Value > N_Feed_Constant_MAX Then
        ErrorMsg = "Invalid N_Feed_Constant Value" & vbCrLf
        ErrorMsg &= "N_Feed_Constant must be between " & N_Feed_Constant_MIN & " and " & N_Feed_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _N_Feed_Constant = Value
    End Set
  End Property
  Public Property N_Micro_Constant() As Single
    Get
      Return _N_Micro_Constant
    End Get
    Set(ByVal Value As Single)
      If Value < N_Micro_Constant_MIN Or Value > N_Micro_Constant_MAX Then
        ErrorMsg = "Invalid N_Micro_Constant Value" & vbCrLf
        ErrorMsg &= "N_Micro_Constant must be between " & N_Micro_Constant_MIN & " and " & N_Micro_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _N_Micro_Constant = Value
    End Set
  End Property
  ''' <summary>
  ''' Unlike the numeric properties, this setter never throws. It normalises any input to either
  ''' "CHO-B3" or "Protein-B3", so callers can compare the getter's result against those two exact
  ''' strings.
  ''' </summary>
  Public Property Protein_B3_kd() As String
    Get
      Return _Protein_B3_kd
    End Get
    Set(ByVal Value As String)
      ' InStr returns the 1-based position of "CHO" or 0 when it is absent. Any string containing
      ' it maps to "CHO-B3": "CHO-B3" does, and so does "use CHO rate". Whether lowercase "cho"
      ' matches follows the project's Option Compare setting.
      If InStr(Value, "CHO") > 0 Then
        _Protein_B3_kd = "CHO-B3"
      Else
        ' This branch catches everything else, including an empty string and Nothing, since InStr
        ' returns 0 for both. Those inputs become "Protein-B3".
        _Protein_B3_kd = "Protein-B3"
      End If

    End Set
  End Property
  ''' <summary>
  ''' Feed_ID_Ash has its own bounds, separate from FC_ID_Ash and from the ash composition values
  ''' further down.
  ''' </summary>
  Public Property Feed_ID_Ash() As Single
    Get
      Return _Feed_ID_Ash
    End Get
    Set(ByVal Value As Single)
      If Value < Feed_ID_Ash_MIN Or Value > Feed_ID_Ash_MAX Then
        ErrorMsg = "Invalid Feed_ID_Ash Value" & vbCrLf
        ErrorMsg &= "Feed_ID_Ash must be between " & Feed_ID_Ash_MIN & " and " & Feed_ID_Ash_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _Feed_ID_Ash = Value
    End Set
  End Property
  Public Property Fat_TDN_Constant() As Single
    Get
      Return _Fat_TDN_Constant
    End Get
    Set(ByVal Value As Single)
      If Value < Fat_TDN_Constant_MIN Or Value > Fat_TDN_Constant_MAX Then
        ErrorMsg = "Invalid Fat_TDN_Constant Value" & vbCrLf
        ErrorMsg &= "Fat_TDN_Constant must be between " & Fat_TDN_Constant_MIN & " and " & Fat_TDN_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _Fat_TDN_Constant = Value
    End Set
  End Property
  Public Property DE_Constant() As Single
    Get
      Return _DE_Constant
    End Get
    Set(ByVal Value As Single)
      ' There is no clamping: a value just past DE_Constant_MAX throws instead of being stored as
      ' the maximum.
      If Value < DE_Constant_MIN Or Value > DE_Constant_MAX Then
        ErrorMsg = "Invalid DE_Constant Value" & vbCrLf
        ErrorMsg &= "DE_Constant must be between " & DE_Constant_MIN & " and " & DE_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _DE_Constant = Value
    End Set
  End Property
  Public Property ME_Lact_NonDairy_Constant() As Single
    Get
      Return _ME_Lact_NonDairy_Constant
    End Get
    Set(ByVal Value As Single)
      If Value < ME_Lact_NonDairy_Constant_MIN Or Value > ME_Lact_NonDairy_Constant_MAX Then
        ErrorMsg = "Invalid ME_Lact_NonDairy_Constant Value" & vbCrLf
        ErrorMsg &= "ME_Lact_NonDairy_Constant must be between " & ME_Lact_NonDairy_Constant_MIN & " and " & ME_Lact_NonDairy_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _ME_Lact_NonDairy_Constant = Value
    End Set
  End Property
  Public Property ME_Lact_Dairy_Constant() As Single
    Get
      Return _ME_Lact_Dairy_Constant
    End Get
    Set(ByVal Value As Single)
      If Value < ME_Lact_Dairy_Constant_MIN Or Value > ME_Lact_Dairy_Constant_MAX Then
        ErrorMsg = "Invalid ME_Lact_Dairy_Constant Value" & vbCrLf
        ErrorMsg &= "ME_Lact_Dairy_Constant must be between " & ME_Lact_Dairy_Constant_MIN & " and " & ME_Lact_Dairy_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _ME_Lact_Dairy_Constant = Value
    End Set
  End Property
  Public Property NE_Lact_Constant() As Single
    Get
      Return _NE_Lact_Constant
    End Get
    Set(ByVal Value As Single)
      If Value < NE_Lact_Constant_MIN Or Value > NE_Lact_Constant_MAX Then
        ErrorMsg = "Invalid NE_Lact_Constant Value" & vbCrLf
        ErrorMsg &= "NE_Lact_Constant must be between " & NE_Lact_Constant_MIN & " and " & NE_Lact_Constant_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _NE_Lact_Constant = Value
    End Set
  End Property
  Public Property FC_CP() As Single
    Get
      Return _FC_CP
    End Get
    Set(ByVal Value As Single)
      ' Because each setter validates on assignment, a caller loading a group of FC values stops
      ' at the first out-of-range one. Properties assigned before it keep their new values, and
      ' the ones after it keep their old values.
      If Value < FC_CP_MIN Or Value > FC_CP_MAX Then
        ErrorMsg = "Invalid FC_CP Value" & vbCrLf
        ErrorMsg &= "FC_CP must be between " & FC_CP_MIN & " and " & FC_CP_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_CP = Value
    End Set
  End Property
  Public Property FC_TP() As Single
    Get
      Return _FC_TP
    End Get
    Set(ByVal Value As Single)
      If Value < FC_TP_MIN Or Value > FC_TP_MAX Then
        ErrorMsg = "Invalid FC_TP Value" & vbCrLf
        ErrorMsg &= "FC_TP must be between " & FC_TP_MIN & " and " & FC_TP_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_TP = Value
    End Set
  End Property
  Public Property FC_CW() As Single
    Get
      Return _FC_CW
    End Get
    Set(ByVal Value As Single)
      If Value < FC_CW_MIN Or Value > FC_CW_MAX Then
        ErrorMsg = "Invalid FC_CW Value" & vbCrLf
        ErrorMsg &= "FC_CW must be between " & FC_CW_MIN & " and " & FC_CW_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_CW = Value
    End Set
  End Property
  Public Property FC_NA() As Single
    Get
      Return _FC_NA
    End Get
    Set(ByVal Value As Single)
      If Value < FC_NA_MIN Or Value > FC_NA_MAX Then
        ErrorMsg = "Invalid FC_NA Value" & vbCrLf
        ErrorMsg &= "FC_NA must be between " & FC_NA_MIN & " and " & FC_NA_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_NA = Value
    End Set
  End Property
  Public Property FC_Sugar() As Single
    Get
      Return _FC_Sugar
    End Get
    Set(ByVal Value As Single)
      If Value < FC_Sugar_MIN Or Value > FC_Sugar_MAX Then
        ErrorMsg = "Invalid FC_Sugar Value" & vbCrLf
        ErrorMsg &= "FC_Sugar must be between " & FC_Sugar_MIN & " and " & FC_Sugar_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_Sugar = Value
    End Set
  End Property
  Public Property FC_StarchLike() As Single
    Get
      Return _FC_StarchLike
    End Get
    Set(ByVal Value As Single)
      If Value < FC_StarchLike_MIN Or Value > FC_StarchLike_MAX Then
        ErrorMsg = "Invalid FC_StarchLike Value" & vbCrLf
        ErrorMsg &= "FC_StarchLike must be between " & FC_StarchLike_MIN & " and " & FC_StarchLike_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_StarchLike = Value
    End Set
  End Property
  Public Property FC_CHO() As Single
    Get
      Return _FC_CHO
    End Get
    Set(ByVal Value As Single)
      If Value < FC_CHO_MIN Or Value > FC_CHO_MAX Then
        ErrorMsg = "Invalid FC_CHO Value" & vbCrLf
        ErrorMsg &= "FC_CHO must be between " & FC_CHO_MIN & " and " & FC_CHO_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_CHO = Value
    End Set
  End Property
  Public Property FC_Fat() As Single
    Get
      Return _FC_Fat
    End Get
    Set(ByVal Value As Single)
      If Value < FC_Fat_MIN Or Value > FC_Fat_MAX Then
        ErrorMsg = "Invalid FC_Fat Value" & vbCrLf
        ErrorMsg &= "FC_Fat must be between " & FC_Fat_MIN & " and " & FC_Fat_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_Fat = Value
    End Set
  End Property
  Public Property FC_Ash() As Single
    Get
      Return _FC_Ash
    End Get
    Set(ByVal Value As Single)
      If Value < FC_Ash_MIN Or Value > FC_Ash_MAX Then
        ErrorMsg = "Invalid FC_Ash Value" & vbCrLf
        ErrorMsg &= "FC_Ash must be between " & FC_Ash_MIN & " and " & FC_Ash_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_Ash = Value
    End Set
  End Property
  Public Property FC_ID_TP() As Single
    Get
      Return _FC_ID_TP
    End Get
    Set(ByVal Value As Single)
      ' The same inclusive range test applies. A value equal to FC_ID_TP_MIN is accepted.
      If Value < FC_ID_TP_MIN Or Value > FC_ID_TP_MAX Then
        ErrorMsg = "Invalid FC_ID_TP Value" & vbCrLf
        ErrorMsg &= "FC_ID_TP must be between " & FC_ID_TP_MIN & " and " & FC_ID_TP_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_ID_TP = Value
    End Set
  End Property
  Public Property FC_ID_BNA() As Single
    Get
      Return _FC_ID_BNA
    End Get
    Set(ByVal Value As Single)
      If Value < FC_ID_BNA_MIN Or Value > FC_ID_BNA_MAX Then
        ErrorMsg = "Invalid FC_ID_BNA Value" & vbCrLf
        ErrorMsg &= "FC_ID_BNA must be between " & FC_ID_BNA_MIN & " and " & FC_ID_BNA_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_ID_BNA = Value
    End Set
  End Property
  Public Property FC_ID_CW() As Single
    Get
      Return _FC_ID_CW
    End Get
    Set(ByVal Value As Single)
      If Value < FC_ID_CW_MIN Or Value > FC_ID_CW_MAX Then
        ErrorMsg = "Invalid FC_ID_CW Value" & vbCrLf
        ErrorMsg &= "FC_ID_CW must be between " & FC_ID_CW_MIN & " and " & FC_ID_CW_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_ID_CW = Value
    End Set
  End Property
  Public Property FC_ID_CHO() As Single
    Get
      Return _FC_ID_CHO
    End Get
    Set(ByVal Value As Single)
      If Value < FC_ID_CHO_MIN Or Value > FC_ID_CHO_MAX Then
        ErrorMsg = "Invalid FC_ID_CHO Value" & vbCrLf
        ErrorMsg &= "FC_ID_CHO must be between " & FC_ID_CHO_MIN & " and " & FC_ID_CHO_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_ID_CHO = Value
    End Set
  End Property
  Public Property FC_ID_Fat() As Single
    Get
      Return _FC_ID_Fat
    End Get
    Set(ByVal Value As Single)
      If Value < FC_ID_Fat_MIN Or Value > FC_ID_Fat_MAX Then
        ErrorMsg = "Invalid FC_ID_Fat Value" & vbCrLf
        ErrorMsg &= "FC_ID_Fat must be between " & FC_ID_Fat_MIN & " and " & FC_ID_Fat_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_ID_Fat = Value
    End Set
  End Property
  Public Property FC_ID_Ash() As Single
    Get
      Return _FC_ID_Ash
    End Get
    Set(ByVal Value As Single)
      If Value < FC_ID_Ash_MIN Or Value > FC_ID_Ash_MAX Then
        ErrorMsg = "Invalid FC_ID_Ash Value" & vbCrLf
        ErrorMsg &= "FC_ID_Ash must be between " & FC_ID_Ash_MIN & " and " & FC_ID_Ash_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _FC_ID_Ash = Value
    End Set
  End Property
  Public Property NFC_CP() As Single
    Get
      Return _NFC_CP
    End Get
    Set(ByVal Value As Single)
      ' An out-of-range NFC_CP leaves the stored value unchanged and overwrites ErrorMsg with an
      ' NFC_CP message.
      If Value < NFC_CP_MIN Or Value > NFC_CP_MAX Then
        ErrorMsg = "Invalid NFC_CP Value" & vbCrLf
        ErrorMsg &= "NFC_CP must be between " & NFC_CP_MIN & " and " & NFC_CP_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _NFC_CP = Value
    End Set
  End Property
  Public Property NFC_TP() As Single
    Get
      Return _NFC_TP
    End Get
    Set(ByVal Value As Single)
      If Value < NFC_TP_MIN Or Value > NFC_TP_MAX Then
        ErrorMsg = "Invalid NFC_TP Value" & vbCrLf
        ErrorMsg &= "NFC_TP must be between " & NFC_TP_MIN & " and " & NFC_TP_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _NFC_TP = Value
    End Set
  End Property
  Public Property NFC_CW() As Single
    Get
      Return _NFC_CW
    End Get
    Set(ByVal Value As Single)
      If Value < NFC_CW_MIN Or Value > NFC_CW_MAX Then
        ErrorMsg = "Invalid NFC_CW Value" & vbCrLf
        ErrorMsg &= "NFC_CW must be between " & NFC_CW_MIN & " and " & NFC_CW_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _NFC_CW = Value
    End Set
  End Property
  Public Property NFC_NA() As Single
    Get
      Return _NFC_NA
    End Get
    Set(ByVal Value As Single)
      If Value < NFC_NA_MIN Or Value > NFC_NA_MAX Then
        ErrorMsg = "Invalid NFC_NA Value" & vbCrLf
        ErrorMsg &= "NFC_NA must be between " & NFC_NA_MIN & " and " & NFC_NA_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _NFC_NA = Value
    End Set
  End Property
  Public Property NFC_Sugar() As Single
    Get
      Return _NFC_Sugar
    End Get
    Set(ByVal Value As Single)
      If Value < NFC_Sugar_MIN Or Value > NFC_Sugar_MAX Then
        ErrorMsg = "Invalid NFC_Sugar Value" & vbCrLf
        ErrorMsg &= "NFC_Sugar must be between " & NFC_Sugar_MIN & " and " & NFC_Sugar_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _NFC_Sugar = Value
    End Set
  End Property
  Public Property NFC_StarchLike() As Single
    Get
      Return _NFC_StarchLike
    End Get
    Set(ByVal Value As Single)
      If Value < NFC_StarchLike_MIN Or Value > NFC_StarchLike_MAX Then
        ErrorMsg = "Invalid NFC_StarchLike Value" & vbCrLf
        ErrorMsg &= "NFC_StarchLike must be between " & NFC_StarchLike_MIN & " and " & NFC_StarchLike_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      _NFC_StarchLike = Value
    End Set
  End Property
  Public Property NFC_CHO() As Single
    Get
      Return _NFC_CHO
    End Get
    Set(ByVal Value As Single)
      ' Both ends are inclusive here too, and NaN passes because each comparison with NaN is
      ' False.
      If Value < NFC_CHO_MIN Or Value > NFC_CHO_MAX Then
        ErrorMsg = "Invalid NFC_CHO Value" & vbCrLf
        ErrorMsg &= "NFC_CHO must be between " & NFC_CHO_MIN & " and " & NFC_CHO_MAX & "."
        Throw New ApplicationException(ErrorMsg)
      End If
      ' The value is stored only when the check passes. No event or recalculation is triggered by
      ' this assignment.
      _NFC_CHO = Value
    End Set
  End Property

#End Region

End Class
