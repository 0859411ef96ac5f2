''' <summary>
''' Limits are stored as percentages of Base, and the read-only properties turn them into amounts as
''' percent / 100 * Base. For example, perMin 98 with Base 25 gives Min 24.5. A Base of 0 makes
''' every derived limit 0. The int-prefixed fields feed the matching int-prefixed properties in the
''' same way.
''' </summary>
Public Structure NutrientConstraint
	Public Name As String
	Public Selected As Boolean
	Public perMin As Double
	Public perMax As Double
	Public intPerMin As Double
	Public intPerMax As Double
	Public perSafeMin As Double
	Public perSafeMax As Double
	Public intPerSafeMin As Double
	Public intPerSafeMax As Double
	Public [Base] As Double

	Public ReadOnly Property Min() As Double
		Get
			Return Me.perMin / 100 * Me.Base
		End Get
	End Property
	Public ReadOnly Property Max() As Double
		Get
			Return Me.perMax / 100 * Me.Base
		End Get
	End Property
	Public ReadOnly Property intMin() As Double
		Get
			Return Me.intPerMin / 100 * Me.Base
		End Get
	End Property
	Public ReadOnly Property intMax() As Double
		Get
			Return Me.intPerMax / 100 * Me.Base
		End Get
	End Property
	Public ReadOnly Property SafeMin() As Double
		Get
			Return Me.perSafeMin / 100 * Me.Base
		End Get
	End Property
	Public ReadOnly Property SafeMax() As Double
		Get
			Return Me.perSafeMax / 100 * Me.Base
		End Get
	End Property
	Public ReadOnly Property intSafeMin() As Double
		Get
			Return Me.intPerSafeMin / 100 * Me.Base
		End Get
	End Property
	Public ReadOnly Property intSafeMax() As Double
		Get
			Return Me.intPerSafeMax / 100 * Me.Base
		End Get
	End Property
End Structure

Public Structure FeedConstraint
	Public FeedID As String
	Public Cost As Double
	Public Min As Double
	Public Max As Double
	Public _Selected As Boolean

	Public Property Selected() As Boolean
		Get
			Return _Selected
		End Get
		Set(ByVal Value As Boolean)
			_Selected = Value
			' Switching selection off zeroes Min and Max, and switching it back on does not
			' restore them. Writing the public _Selected field directly skips this zeroing.
			If Value = False Then
				Min = 0
				Max = 0
			End If
		End Set
	End Property
End Structure
