''' <summary>
''' Value type, so every assignment, Hashtable read and argument pass makes a copy. The
''' parameterless New gives Nothing for Nutrient, False for Selected and 0 for each limit.
''' </summary>
Public Structure OptNutrientConstraintDefault
	Private _Nutrient As String
	Private _Selected As Boolean
	Private _perMin As Double
	Private _perMax As Double
	Private _perSafeMin As Double
	Private _perSafeMax As Double

	Public Property Nutrient() As String
		Get
			Return _Nutrient
		End Get
		Set(ByVal Value As String)
			_Nutrient = Value
		End Set
	End Property
	Public Property Selected() As Boolean
		Get
			Return _Selected
		End Get
		Set(ByVal Value As Boolean)
			_Selected = Value
		End Set
	End Property
	Public Property perMin() As Double
		Get
			Return _perMin
		End Get
		Set(ByVal Value As Double)
			_perMin = Value
		End Set
	End Property
	Public Property perMax() As Double
		Get
			Return _perMax
		End Get
		Set(ByVal Value As Double)
			_perMax = Value
		End Set
	End Property
	Public Property perSafeMin() As Double
		Get
			Return _perSafeMin
		End Get
		Set(ByVal Value As Double)
			_perSafeMin = Value
		End Set
	End Property
	Public Property perSafeMax() As Double
		Get
			Return _perSafeMax
		End Get
		Set(ByVal Value As Double)
			_perSafeMax = Value
		End Set
	End Property

	''' <summary>
	''' Sets all six fields at once. CreateDefaultNCs passes Single values, which widen to Double
	''' here.
	''' </summary>
	Public Sub New(ByVal Nutrient As String, ByVal Selected As Boolean, ByVal perMin As Double, ByVal perMax As Double, ByVal perSafeMin As Double, ByVal perSafeMax As Double)
		_Nutrient = Nutrient
		_Selected = Selected
		_perMin = perMin
		_perMax = perMax
		_perSafeMin = perSafeMin
		_perSafeMax = perSafeMax
	End Sub
End Structure
