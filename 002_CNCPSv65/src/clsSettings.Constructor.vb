#Region "Imports"
Imports System.Xml.Serialization
#End Region

Partial Public Class clsSettings

#Region "Properties"

    ''' <summary>
    ''' The limits are public fields, not constants, so callers can change them at run time. The
    ''' setter compares against whatever they hold at that moment and does not recheck a value that
    ''' is already stored.
    ''' </summary>
    Public Kb181_Trans_A_MIN As Single = 0
    Public Kb181_Trans_A_MAX As Single = 100
    Public Property Kb181_Trans_A() As Single
        Get
            Return _Kb181_Trans_A
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are inclusive because only strictly smaller or strictly larger values
            ' fail. For example, 0 and 100 are accepted, while 100.5 throws.
            If Value < Kb181_Trans_A_MIN Or Value > Kb181_Trans_A_MAX Then
                ' ErrorMsg is first overwritten and then appended to, so it holds only this
                ' failure's text. It keeps that text after the throw, so a caller can read it from
                ' the object as well as from the exception.
                Me.ErrorMsg = "Invalid Kb181_Trans_A Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "Kb181_Trans_A must be between " & Kb181_Trans_A_MIN & " and " & Kb181_Trans_A_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _Kb181_Trans_A = Value
        End Set
    End Property

    Public Kb181_Trans_B_MIN As Single = 0
    ''' <summary>
    ''' The B rates are limited to 0 to 1, while the A rates allow 0 to 100. For example, 0.5 is
    ''' stored, but 1.5 throws "Kb181_Trans_B must be between 0 and 1."
    ''' </summary>
    Public Kb181_Trans_B_MAX As Single = 1
    Public Property Kb181_Trans_B() As Single
        Get
            Return _Kb181_Trans_B
        End Get
        Set(ByVal Value As Single)
            If Value < Kb181_Trans_B_MIN Or Value > Kb181_Trans_B_MAX Then
                Me.ErrorMsg = "Invalid Kb181_Trans_B Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "Kb181_Trans_B must be between " & Kb181_Trans_B_MIN & " and " & Kb181_Trans_B_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _Kb181_Trans_B = Value
        End Set
    End Property

    Public Kb181_Cis_A_MIN As Single = 0
    Public Kb181_Cis_A_MAX As Single = 100
    Public Property Kb181_Cis_A() As Single
        Get
            Return _Kb181_Cis_A
        End Get
        Set(ByVal Value As Single)
            If Value < Kb181_Cis_A_MIN Or Value > Kb181_Cis_A_MAX Then
                Me.ErrorMsg = "Invalid Kb181_Cis_A Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "Kb181_Cis_A must be between " & Kb181_Cis_A_MIN & " and " & Kb181_Cis_A_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _Kb181_Cis_A = Value
        End Set
    End Property

    Public Kb181_Cis_B_MIN As Single = 0
    Public Kb181_Cis_B_MAX As Single = 1
    Public Property Kb181_Cis_B() As Single
        Get
            Return _Kb181_Cis_B
        End Get
        Set(ByVal Value As Single)
            If Value < Kb181_Cis_B_MIN Or Value > Kb181_Cis_B_MAX Then
                Me.ErrorMsg = "Invalid Kb181_Cis_B Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "Kb181_Cis_B must be between " & Kb181_Cis_B_MIN & " and " & Kb181_Cis_B_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _Kb181_Cis_B = Value
        End Set
    End Property

    Public Kb182_A_MIN As Single = 0
    Public Kb182_A_MAX As Single = 100
    Public Property Kb182_A() As Single
        Get
            Return _Kb182_A
        End Get
        Set(ByVal Value As Single)
            If Value < Kb182_A_MIN Or Value > Kb182_A_MAX Then
                Me.ErrorMsg = "Invalid Kb182_A Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "Kb182_A must be between " & Kb182_A_MIN & " and " & Kb182_A_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _Kb182_A = Value
        End Set
    End Property

    Public Kb182_B_MIN As Single = 0
    Public Kb182_B_MAX As Single = 1
    Public Property Kb182_B() As Single
        Get
            Return _Kb182_B
        End Get
        Set(ByVal Value As Single)
            If Value < Kb182_B_MIN Or Value > Kb182_B_MAX Then
                Me.ErrorMsg = "Invalid Kb182_B Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "Kb182_B must be between " & Kb182_B_MIN & " and " & Kb182_B_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _Kb182_B = Value
        End Set
    End Property

    Public Kb183_A_MIN As Single = 0
    ''' <summary>
    ''' Kb183_A allows values up to 1000, which is ten times the upper limit of the other A rates. A
    ''' value of 500 is valid here but would be rejected by Kb182_A.
    ''' </summary>
    Public Kb183_A_MAX As Single = 1000
    Public Property Kb183_A() As Single
        Get
            Return _Kb183_A
        End Get
        Set(ByVal Value As Single)
            If Value < Kb183_A_MIN Or Value > Kb183_A_MAX Then
                Me.ErrorMsg = "Invalid Kb183_A Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "Kb183_A must be between " & Kb183_A_MIN & " and " & Kb183_A_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _Kb183_A = Value
        End Set
    End Property

    Public Kb183_B_MIN As Single = 0
    Public Kb183_B_MAX As Single = 1
    Public Property Kb183_B() As Single
        Get
            Return _Kb183_B
        End Get
        Set(ByVal Value As Single)
            If Value < Kb183_B_MIN Or Value > Kb183_B_MAX Then
                Me.ErrorMsg = "Invalid Kb183_B Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "Kb183_B must be between " & Kb183_B_MIN & " and " & Kb183_B_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _Kb183_B = Value
        End Set
    End Property

    ''' <summary>
    ''' The lower bound is 0.1 rather than 0, so zero is rejected. For example, setting 0.05 throws
    ''' "must be between 0.1 and 1."
    ''' </summary>
    Public NFC_Peptide_N_To_NFCBact_N_MIN As Single = 0.1
    Public NFC_Peptide_N_To_NFCBact_N_MAX As Single = 1
    Public Property NFC_Peptide_N_To_NFCBact_N() As Single
        Get
            ' The getter performs no check and returns the field as stored. That includes its
            ' initial value of 0 if nothing has set the property, even though 0 lies below the
            ' minimum.
            Return _NFC_Peptide_N_To_NFCBact_N
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_Peptide_N_To_NFCBact_N_MIN Or Value > NFC_Peptide_N_To_NFCBact_N_MAX Then
                Me.ErrorMsg = "Invalid NFC_Peptide_N_To_NFCBact_N Value" & vbCrLf
                Me.ErrorMsg = Me.ErrorMsg & "NFC_Peptide_N_To_NFCBact_N must be between " & NFC_Peptide_N_To_NFCBact_N_MIN & " and " & NFC_Peptide_N_To_NFCBact_N_MAX & "."
                Throw New ApplicationException(Me.ErrorMsg)
            End If
            _NFC_Peptide_N_To_NFCBact_N = Value
        End Set
    End Property

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' The user settings a first run saves before any User Settings database exists. A later run
    ''' overwrites them with the stored values in LoadUserSettings.
    ''' </summary>
    Public Sub CreateUserDefaults()
        UserID = ""
        Metric = False
        EnergyUnits = "Mcal"
        CurrencyUnits = "$"
        ForagesDecimalStr = "0.0"
        ConcDecimalStr = "0.00"
        MinVitDecimalStr = "0.000"
        ' At least one of each pair must stay shown (EditSetting keeps that rule).
        Show_SBW_Variables = True
        Show_FBW_Variables = True
        Show_Recipes_Amt_DM = True
        Show_Recipes_Amt_AF = True
        ShowToolbar = True
        ShowStatusbar = True
        ' The same font LoadUserSettings falls back to when no font rows are stored.
        ProgramFont = New Font("Bitstream Vera Serif", 10)
        OddRowColor = Color.White
        EvenRowColor = Color.AliceBlue
        DefaultZoom = 100
        ReportHeader = ""
        ReportFooter = ""
        Disclaimer = ""
        UseDisclaimer = False
    End Sub

#End Region

#Region "Private Methods"

#End Region

#Region "Constructor"
    ''' <summary>
    ''' The steps run in order: the cattle input table, then the breed table and its filling, then
    ''' the nutrient constraint table, and finally the general defaults.
    ''' </summary>
    Public Sub New()
        ' Hashtable.Add throws on a duplicate key, so each cattle-type label may be added only
        ' once. Entries are stored as Object, so code reading them back must cast them to the
        ' expected class.
        Me._CattleInputsDefaults = New Hashtable
        ' Each label is passed both to the defaults object and, below, as its table key. Both
        ' strings must stay identical, or a lookup by type name will miss the object built for it.
        Dim inpDairy As Object = New clsCattleInputsDefaults("Lactating Dairy Cow")
        Dim inpBeef As Object = New clsCattleInputsDefaults("Lactating Beef Cow")
        Dim inpDry As Object = New clsCattleInputsDefaults("Dry Cow")
        Dim inpHeifer As Object = New clsCattleInputsDefaults("Replacement Heifer")
        Dim inpGrowing As Object = New clsCattleInputsDefaults("Growing/Finishing")
        Dim inpDual As Object = New clsCattleInputsDefaults("Dual Purpose")

        Me.CattleInputsDefaults.Add("Lactating Dairy Cow", inpDairy)
        Me.CattleInputsDefaults.Add("Lactating Beef Cow", inpBeef)
        Me.CattleInputsDefaults.Add("Dry Cow", inpDry)
        Me.CattleInputsDefaults.Add("Replacement Heifer", inpHeifer)
        Me.CattleInputsDefaults.Add("Growing/Finishing", inpGrowing)
        Me.CattleInputsDefaults.Add("Dual Purpose", inpDual)

        ' The table is created before CreateBreedDefaults runs, so that method finds an empty
        ' Hashtable rather than Nothing in _BreedDefaults.
        Me._BreedDefaults = New Hashtable
        Me.CreateBreedDefaults()
        Me._OptNutrientConstraints = New Hashtable

        ' This builds a second table of defaults per cattle type, for the nutrient constraints. It
        ' uses the same six labels as the input table, so a given type name finds its entry in
        ' both tables.
        Dim optDairy As Object = New clsCattleOptNCDefaults("Lactating Dairy Cow")
        Dim optBeef As Object = New clsCattleOptNCDefaults("Lactating Beef Cow")
        Dim optDry As Object = New clsCattleOptNCDefaults("Dry Cow")
        Dim optHeifer As Object = New clsCattleOptNCDefaults("Replacement Heifer")
        Dim optGrowing As Object = New clsCattleOptNCDefaults("Growing/Finishing")
        Dim optDual As Object = New clsCattleOptNCDefaults("Dual Purpose")

        Me.OptNutrientConstraints.Add("Lactating Dairy Cow", optDairy)
        Me.OptNutrientConstraints.Add("Lactating Beef Cow", optBeef)
        Me.OptNutrientConstraints.Add("Dry Cow", optDry)
        Me.OptNutrientConstraints.Add("Replacement Heifer", optHeifer)
        Me.OptNutrientConstraints.Add("Growing/Finishing", optGrowing)
        Me.OptNutrientConstraints.Add("Dual Purpose", optDual)

        ' This call comes last, when all three tables already exist, so anything it reads from
        ' them is in place.
        Me.CreateGeneralDefaults()
        Me.CreateUserDefaults()

    End Sub

#End Region

End Class
