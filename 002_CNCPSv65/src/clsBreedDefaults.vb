Public Class clsBreedDefaults
    ''' <summary>
    ''' The breed name is never checked, so any string, including an empty one or Nothing, is stored
    ''' as given.
    ''' </summary>
    Private _Breed As String

#Region " NEm "
    ''' <summary>
    ''' The class has no constructor, so every numeric field starts at 0 until its setter runs, and
    ''' 0 lies below each minimum that the setters enforce.
    ''' </summary>
    Private _NEm As Single
    ''' <summary>
    ''' The bounds are inclusive: 0.05 and 0.1 themselves pass the check in the NEm setter.
    ''' </summary>
    Private Const NEm_MIN As Single = 0.05
    Private Const NEm_MAX As Single = 0.1
#End Region

#Region " BirthWt "
    Private _BirthWt As Single
    Private Const BirthWt_MIN As Single = 20.0
    Private Const BirthWt_MAX As Single = 100.0
#End Region

#Region " PeakMilk "
    Private _PeakMilk As Single
    Private Const PeakMilk_MIN As Single = 3.0
    Private Const PeakMilk_MAX As Single = 50.0
#End Region

#Region " MilkFat "
    Private _MilkFat As Single
    Private Const MilkFat_MIN As Single = 1.0
    Private Const MilkFat_MAX As Single = 10.0
#End Region

#Region " MilkProtein "
    Private _MilkProtein As Single
    Private Const MilkProtein_MIN As Single = 1.0
    Private Const MilkProtein_MAX As Single = 10.0
#End Region

#Region " Target_1st_Breeding "
    Private _Target_1st_Breeding As Single
    Private Const Target_1st_Breeding_MIN As Single = 0.5
    Private Const Target_1st_Breeding_MAX As Single = 0.75
#End Region

#Region " HideThickness "
    Private _HideThickness As Single
    Private Const HideThickness_MIN As Single = 1.0
    Private Const HideThickness_MAX As Single = 3.0
#End Region

    ''' <summary>
    ''' Each failing setter rebuilds this text from scratch, so it only ever holds the message for
    ''' the most recent rejection.
    ''' </summary>
    Private ErrorMsg As String

    Public Property Breed() As String
        Get
            Return _Breed
        End Get
        Set(ByVal Value As String)
            _Breed = Value
        End Set
    End Property

    Public Property NEm() As Single
        Get
            Return Me._NEm
        End Get
        Set(ByVal Value As Single)
            ' Both comparisons are strict, so a value equal to either bound is accepted; for
            ' example, 0.1 is stored, while 0.11 is rejected.
            If Value < NEm_MIN Or Value > NEm_MAX Then
                ErrorMsg = "Invalid NEm Value" & vbCrLf
                ' The Single bounds are turned into text with the current culture, so the message
                ' reads "NEm must be between 0.05 and 0.1." on a machine that uses a period as the
                ' decimal separator, and uses a comma on others.
                Me.ErrorMsg = ErrorMsg & "NEm must be between " & NEm_MIN & " and " & NEm_MAX & "."
                ' The throw comes before the assignment, so a rejected value leaves the previously
                ' stored NEm unchanged.
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._NEm = Value
        End Set
    End Property

    Public Property BirthWt() As Single
        Get
            Return Me._BirthWt
        End Get
        Set(ByVal Value As Single)
            ' A birth weight of exactly 20 or 100 is accepted, while 19.9 throws and keeps the old
            ' value.
            If Value < BirthWt_MIN Or Value > BirthWt_MAX Then
                ErrorMsg = "Invalid BirthWt Value" & vbCrLf
                Me.ErrorMsg = ErrorMsg & "BirthWt must be between " & BirthWt_MIN & " and " & BirthWt_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._BirthWt = Value
        End Set
    End Property

    Public Property PeakMilk() As Single
        Get
            Return Me._PeakMilk
        End Get
        Set(ByVal Value As Single)
            ' A peak milk value of 50 passes, and 50.5 is rejected with the message naming the 3
            ' to 50 range.
            If Value < PeakMilk_MIN Or Value > PeakMilk_MAX Then
                ErrorMsg = "Invalid PeakMilk Value" & vbCrLf
                Me.ErrorMsg = ErrorMsg & "PeakMilk must be between " & PeakMilk_MIN & " and " & PeakMilk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._PeakMilk = Value
        End Set
    End Property

    Public Property MilkFat() As Single
        Get
            Return Me._MilkFat
        End Get
        Set(ByVal Value As Single)
            ' Milk fat and milk protein share the same 1 to 10 range but are checked
            ' independently; nothing ties one to the other.
            If Value < MilkFat_MIN Or Value > MilkFat_MAX Then
                ErrorMsg = "Invalid MilkFat Value" & vbCrLf
                Me.ErrorMsg = ErrorMsg & "MilkFat must be between " & MilkFat_MIN & " and " & MilkFat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._MilkFat = Value
        End Set
    End Property

    Public Property MilkProtein() As Single
        Get
            Return Me._MilkProtein
        End Get
        Set(ByVal Value As Single)
            ' A value of 0.5 fails here because it is below MilkProtein_MIN, even though it would
            ' pass the Target_1st_Breeding check.
            If Value < MilkProtein_MIN Or Value > MilkProtein_MAX Then
                ErrorMsg = "Invalid MilkProtein Value" & vbCrLf
                Me.ErrorMsg = ErrorMsg & "MilkProtein must be between " & MilkProtein_MIN & " and " & MilkProtein_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._MilkProtein = Value
        End Set
    End Property

    Public Property Target_1st_Breeding() As Single
        Get
            Return Me._Target_1st_Breeding
        End Get
        Set(ByVal Value As Single)
            ' The allowed range is 0.5 to 0.75, so 0.8 throws; note that the message spells the
            ' name "Target1stBreeding", without the underscores used by the property.
            If Value < Target_1st_Breeding_MIN Or Value > Target_1st_Breeding_MAX Then
                ErrorMsg = "Invalid Target1stBreeding Value" & vbCrLf
                Me.ErrorMsg = ErrorMsg & "Target1stBreeding must be between " & Target_1st_Breeding_MIN & " and " & Target_1st_Breeding_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._Target_1st_Breeding = Value
        End Set
    End Property

    Public Property HideThickness() As Single
        Get
            Return Me._HideThickness
        End Get
        Set(ByVal Value As Single)
            ' A hide thickness of 3 is stored, but 3.01 throws, and the earlier value stays in
            ' place.
            If Value < HideThickness_MIN Or Value > HideThickness_MAX Then
                ErrorMsg = "Invalid HideThickness Value" & vbCrLf
                Me.ErrorMsg = ErrorMsg & "HideThickness must be between " & HideThickness_MIN & " and " & HideThickness_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            Me._HideThickness = Value
        End Set
    End Property

End Class
