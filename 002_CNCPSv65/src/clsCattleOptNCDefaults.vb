Public Class clsCattleOptNCDefaults

#Region " Fields "
	''' <summary>
	''' Cattle type label chosen by the caller, such as "Dry Cow". Any value not listed in
	''' CreateDefaultNCs falls into its Case Else defaults.
	''' </summary>
	Private _AnimalType As String

	''' <summary>
	''' Constraint defaults keyed by short names ("DMI", "ME", "MP", "NDF", "peNDF", "NFC",
	''' "Starch", "Sugar", "Forage", "EE", "Pept", "Rumen-N", "Met", "Lys"). Each value is a boxed
	''' OptNutrientConstraintDefault, so reading one out gives a copy, not a reference to the stored
	''' entry.
	''' </summary>
	Private _NCs As Hashtable
#End Region

#Region " Properties "
	''' <summary>
	''' Setting this does not rebuild _NCs. Only the first constructor passes the type to
	''' CreateDefaultNCs, so a changed type leaves the old limits in place.
	''' </summary>
	Public Property AnimalType() As String
		Get
			Return _AnimalType
		End Get
		Set(ByVal Value As String)
			_AnimalType = Value
		End Set
	End Property

	''' <summary>
	''' Reads or writes one constraint by nutrient. The getter never adds to the table, and the
	''' setter stores a fresh copy of the given value.
	''' </summary>
	Public Property NCs(ByVal Nutr As String) As OptNutrientConstraintDefault
		Get
			' Hashtable returns Nothing for a missing key instead of throwing, and the test below
			' relies on that.
			Dim o As Object = _NCs(Nutr)
			If o Is Nothing Then
				' A missing nutrient gives an empty default: Nutrient is Nothing, Selected is
				' False and all four limits are 0. Nothing is added to the table.
				Dim ret As New OptNutrientConstraintDefault
				Return ret
			Else
				' Unboxing copies the structure, so changing fields on the returned value does not
				' change the stored entry. To keep a change, assign the value back through the
				' setter.
				Return CType(o, OptNutrientConstraintDefault)
			End If
		End Get
		Set(ByVal value As OptNutrientConstraintDefault)
			' The entry is rebuilt field by field, so the stored copy is independent of the
			' caller's variable.
			Dim objNCD As New OptNutrientConstraintDefault
			objNCD.Nutrient = value.Nutrient
			objNCD.Selected = value.Selected
			objNCD.perMin = value.perMin
			objNCD.perMax = value.perMax
			objNCD.perSafeMin = value.perSafeMin
			objNCD.perSafeMax = value.perSafeMax

			' The key is the Nutr argument, the short name the getter reads by, and must match one
			' of these names exactly; the entry keeps its own label, such as "DMI (%Rqd)". Any
			' other key matches no case and leaves the table unchanged.
			Select Case Nutr
				Case "DMI"
					' Remove does nothing when the key is absent, and Add would throw on an
					' existing key. Together the pair inserts the entry or replaces an existing
					' one.
					_NCs.Remove("DMI")
					_NCs.Add("DMI", objNCD)
				Case "ME"
					_NCs.Remove("ME")
					_NCs.Add("ME", objNCD)
				Case "MP"
					_NCs.Remove("MP")
					_NCs.Add("MP", objNCD)
				Case "NDF"
					_NCs.Remove("NDF")
					_NCs.Add("NDF", objNCD)
				Case "peNDF"
					_NCs.Remove("peNDF")
					_NCs.Add("peNDF", objNCD)
				Case "NFC"
					_NCs.Remove("NFC")
					_NCs.Add("NFC", objNCD)
				Case "Starch"
					_NCs.Remove("Starch")
					_NCs.Add("Starch", objNCD)
				Case "Sugar"
					_NCs.Remove("Sugar")
					_NCs.Add("Sugar", objNCD)
				Case "Forage"
					_NCs.Remove("Forage")
					_NCs.Add("Forage", objNCD)
				Case "EE"
					_NCs.Remove("EE")
					_NCs.Add("EE", objNCD)
				Case "Pept"
					_NCs.Remove("Pept")
					_NCs.Add("Pept", objNCD)
				Case "Rumen-N"
					_NCs.Remove("Rumen-N")
					_NCs.Add("Rumen-N", objNCD)
				Case "Met"
					_NCs.Remove("Met")
					_NCs.Add("Met", objNCD)
				Case "Lys"
					_NCs.Remove("Lys")
					_NCs.Add("Lys", objNCD)
			End Select
		End Set
	End Property
	''' <summary>
	''' The default indexer, so Settings.OptNutrientConstraints(AT)("DMI") reads NCs("DMI").
	''' </summary>
	Default Public ReadOnly Property Item(ByVal Nutr As String) As OptNutrientConstraintDefault
		Get
			Return NCs(Nutr)
		End Get
	End Property
	''' <summary>
	''' The getter hands out the live Hashtable, so callers that add, remove or replace entries
	''' change this object's state directly.
	''' </summary>
	Public Property NCs() As Hashtable
		Get
			Return _NCs
		End Get
		Set(ByVal value As Hashtable)
			' The current table is discarded and rebuilt from copies, so later edits to the source
			' table do not reach this object.
			_NCs = New Hashtable
			Dim Nutr As String
			Dim NCD As OptNutrientConstraintDefault
			' Keys are kept exactly as in the source, with no mapping of older labels; the copy
			' constructor does that mapping. If a value is not an OptNutrientConstraintDefault,
			' CType throws InvalidCastException partway through, and _NCs then holds only the
			' entries copied so far.
			For Each Nutr In value.Keys
				NCD = New OptNutrientConstraintDefault
				NCD.Nutrient = CType(value(Nutr), OptNutrientConstraintDefault).Nutrient
				NCD.Selected = CType(value(Nutr), OptNutrientConstraintDefault).Selected
				NCD.perMin = CType(value(Nutr), OptNutrientConstraintDefault).perMin
				NCD.perMax = CType(value(Nutr), OptNutrientConstraintDefault).perMax
				NCD.perSafeMin = CType(value(Nutr), OptNutrientConstraintDefault).perSafeMin
				NCD.perSafeMax = CType(value(Nutr), OptNutrientConstraintDefault).perSafeMax
				_NCs.Add(Nutr, NCD)
			Next
		End Set
	End Property
#End Region

#Region " Methods "

#Region "Instructor"
	''' <summary>
	''' Builds the full default set for one cattle type.
	''' </summary>
	Public Sub New(ByVal AnimalType As String)
		_AnimalType = AnimalType
		' The table must exist before CreateDefaultNCs runs, because that method adds to it
		' directly.
		_NCs = New Hashtable
		CreateDefaultNCs(AnimalType)
	End Sub

	''' <summary>
	''' Copy constructor that also normalizes keys. Each source entry is filed under a short key
	''' chosen from its Nutrient label, so sets that carry older labels end up under the same keys
	''' as fresh defaults.
	''' </summary>
	Public Sub New(ByVal optNCDef As clsCattleOptNCDefaults)
		' The source is only read, through its AnimalType and its whole-table NCs property.
		With optNCDef
			_AnimalType = .AnimalType
			_NCs = New Hashtable()

			Dim objNCD As OptNutrientConstraintDefault
			' Iterates the source's Values, not its Keys, so the source key is ignored and only
			' each entry's Nutrient label decides where the entry lands. Hashtable enumeration
			' order is unspecified.
			For Each objNCD In .NCs.Values
				' Example: an entry labelled "aNDFom (%DM)" is stored under "NDF" and keeps its
				' original label. A label that matches no case is dropped without error. Two
				' entries that map to the same key make Add throw ArgumentException.
				Select Case objNCD.Nutrient
					Case "DMI (%Rqd)", "DMI"
						' Add boxes a copy of objNCD, so the new object shares no entry with the
						' source.
						_NCs.Add("DMI", objNCD)
					Case "ME (%Rqd)", "ME", "MEng"
						_NCs.Add("ME", objNCD)
					Case "MP (%Rqd)", "MP"
						_NCs.Add("MP", objNCD)
					Case "NDF (%DM)", "NDF", "aNDF (%DM)", "aNDFom (%DM)"
						_NCs.Add("NDF", objNCD)
					Case "peNDF (%NDF)", "peNDF"
						_NCs.Add("peNDF", objNCD)
					Case "NFC (%DM)", "NFC"
						_NCs.Add("NFC", objNCD)
					Case "Starch (%DM)", "Starch"
						_NCs.Add("Starch", objNCD)
					Case "Sugar (%DM)", "Sugar"
						_NCs.Add("Sugar", objNCD)
					Case "Forage (%DM)", "Forage"
						_NCs.Add("Forage", objNCD)
					Case "EE (%DM)", "EE"
						_NCs.Add("EE", objNCD)
					Case "Pept (%Rqd)", "Pept", "Pept.", "Peptide", "Peptides"
						_NCs.Add("Pept", objNCD)
					Case "Rumen-N (%Rqd)", "Rumen-N", "RumenN", "Rumen N"
						_NCs.Add("Rumen-N", objNCD)
					Case "Met (%Rqd)", "Met", "MET"
						_NCs.Add("Met", objNCD)
					Case "Lys (%Rqd)", "Lys", "LYS"
						_NCs.Add("Lys", objNCD)
				End Select
			Next
		End With
	End Sub
#End Region

#Region " Default NCs "
	''' <summary>
	''' Fills _NCs with fourteen default constraints for the given type. Every entry goes in with
	''' Add, so calling this again on a table that already holds any of these keys throws
	''' ArgumentException. The constructor calls it once, on an empty table.
	''' </summary>
	Public Sub CreateDefaultNCs(ByVal AnimalType As String)
		' Five locals per nutrient are filled by the Select below. Every branch assigns all
		' seventy of them, so none is left at its zero default.
		Dim bSel_DMI As Boolean
		Dim perMin_DMI As Single
		Dim perMax_DMI As Single
		Dim perSafeMin_DMI As Single
		Dim perSafeMax_DMI As Single

		Dim bSel_ME As Boolean
		Dim perMin_ME As Single
		Dim perMax_ME As Single
		Dim perSafeMin_ME As Single
		Dim perSafeMax_ME As Single

		' These _Met locals become the "MP" entry. The "Met" entry is built from the _PrcMet
		' locals further down.
		Dim bSel_Met As Boolean
		Dim perMin_Met As Single
		Dim perMax_Met As Single
		Dim perSafeMin_Met As Single
		Dim perSafeMax_Met As Single

		Dim bSel_NDF As Boolean
		Dim perMin_NDF As Single
		Dim perMax_NDF As Single
		Dim perSafeMin_NDF As Single
		Dim perSafeMax_NDF As Single

		Dim bSel_peNDF As Boolean
		Dim perMin_peNDF As Single
		Dim perMax_peNDF As Single
		Dim perSafeMin_peNDF As Single
		Dim perSafeMax_peNDF As Single

		Dim bSel_NFC As Boolean
		Dim perMin_NFC As Single
		Dim perMax_NFC As Single
		Dim perSafeMin_NFC As Single
		Dim perSafeMax_NFC As Single

		Dim bSel_Starch As Boolean
		Dim perMin_Starch As Single
		Dim perMax_Starch As Single
		Dim perSafeMin_Starch As Single
		Dim perSafeMax_Starch As Single

		Dim bSel_Sugar As Boolean
		Dim perMin_Sugar As Single
		Dim perMax_Sugar As Single
		Dim perSafeMin_Sugar As Single
		Dim perSafeMax_Sugar As Single

		Dim bSel_Forage As Boolean
		Dim perMin_Forage As Single
		Dim perMax_Forage As Single
		Dim perSafeMin_Forage As Single
		Dim perSafeMax_Forage As Single

		Dim bSel_EE As Boolean
		Dim perMin_EE As Single
		Dim perMax_EE As Single
		Dim perSafeMin_EE As Single
		Dim perSafeMax_EE As Single

		Dim bSel_Pept As Boolean
		Dim perMin_Pept As Single
		Dim perMax_Pept As Single
		Dim perSafeMin_Pept As Single
		Dim perSafeMax_Pept As Single

		Dim bSel_RumenN As Boolean
		Dim perMin_RumenN As Single
		Dim perMax_RumenN As Single
		Dim perSafeMin_RumenN As Single
		Dim perSafeMax_RumenN As Single

		Dim bSel_PrcMet As Boolean
		Dim perMin_PrcMet As Single
		Dim perMax_PrcMet As Single
		Dim perSafeMin_PrcMet As Single
		Dim perSafeMax_PrcMet As Single

		Dim bSel_PrcLys As Boolean
		Dim perMin_PrcLys As Single
		Dim perMax_PrcLys As Single
		Dim perSafeMin_PrcLys As Single
		Dim perSafeMax_PrcLys As Single

		' Exact string match on the type name. In every branch the safe range equals the
		' min-to-max range. The same seven constraints are always switched on (DMI, ME, the _Met
		' set, peNDF, NFC, EE, Rumen-N), and the other seven are always off.
		Select Case AnimalType
			' This branch has the tightest upper limits of any type, for example NDF 30 to 40,
			' Forage 41 to 60, and the _Met set capped at 120.
			Case "Lactating Dairy Cow"
				' DMI (98 to 100) and ME (100 to 110) are the same in every branch; the types
				' differ only in the nutrients that follow.
				bSel_DMI = True
				perMin_DMI = 98
				perMax_DMI = 100
				perSafeMin_DMI = 98
				perSafeMax_DMI = 100

				bSel_ME = True
				perMin_ME = 100
				perMax_ME = 110
				perSafeMin_ME = 100
				perSafeMax_ME = 110

				bSel_Met = True
				perMin_Met = 100
				perMax_Met = 120
				perSafeMin_Met = 100
				perSafeMax_Met = 120

				bSel_NDF = False
				perMin_NDF = 30
				perMax_NDF = 40
				perSafeMin_NDF = 30
				perSafeMax_NDF = 40

				bSel_peNDF = True
				perMin_peNDF = 22
				perMax_peNDF = 35
				perSafeMin_peNDF = 22
				perSafeMax_peNDF = 35

				bSel_NFC = True
				perMin_NFC = 33
				perMax_NFC = 40
				perSafeMin_NFC = 33
				perSafeMax_NFC = 40

				bSel_Starch = False
				perMin_Starch = 18
				perMax_Starch = 32
				perSafeMin_Starch = 18
				perSafeMax_Starch = 32

				bSel_Sugar = False
				perMin_Sugar = 3
				perMax_Sugar = 12
				perSafeMin_Sugar = 3
				perSafeMax_Sugar = 12

				bSel_Forage = False
				perMin_Forage = 41
				perMax_Forage = 60
				perSafeMin_Forage = 41
				perSafeMax_Forage = 60

				bSel_EE = True
				perMin_EE = 0
				perMax_EE = 5
				perSafeMin_EE = 0
				perSafeMax_EE = 5

				bSel_Pept = False
				perMin_Pept = 100
				perMax_Pept = 120
				perSafeMin_Pept = 100
				perSafeMax_Pept = 120

				bSel_RumenN = True
				perMin_RumenN = 100
				perMax_RumenN = 120
				perSafeMin_RumenN = 100
				perSafeMax_RumenN = 120

				bSel_PrcMet = False
				perMin_PrcMet = 100
				perMax_PrcMet = 120
				perSafeMin_PrcMet = 100
				perSafeMax_PrcMet = 120

				bSel_PrcLys = False
				perMin_PrcLys = 100
				perMax_PrcLys = 120
				perSafeMin_PrcLys = 100
				perSafeMax_PrcLys = 120
			' Wide ranges, many topping out at 100: NFC 0 to 100, peNDF 22 to 100, Rumen-N 100 to
			' 300, and EE up to 7.
			Case "Lactating Beef Cow"
				bSel_DMI = True
				perMin_DMI = 98
				perMax_DMI = 100
				perSafeMin_DMI = 98
				perSafeMax_DMI = 100

				bSel_ME = True
				perMin_ME = 100
				perMax_ME = 110
				perSafeMin_ME = 100
				perSafeMax_ME = 110

				bSel_Met = True
				perMin_Met = 100
				perMax_Met = 200
				perSafeMin_Met = 100
				perSafeMax_Met = 200

				bSel_NDF = False
				perMin_NDF = 30
				perMax_NDF = 100
				perSafeMin_NDF = 30
				perSafeMax_NDF = 100

				bSel_peNDF = True
				perMin_peNDF = 22
				perMax_peNDF = 100
				perSafeMin_peNDF = 22
				perSafeMax_peNDF = 100

				bSel_NFC = True
				perMin_NFC = 0
				perMax_NFC = 100
				perSafeMin_NFC = 0
				perSafeMax_NFC = 100

				bSel_Starch = False
				perMin_Starch = 0
				perMax_Starch = 30
				perSafeMin_Starch = 0
				perSafeMax_Starch = 30

				bSel_Sugar = False
				perMin_Sugar = 0
				perMax_Sugar = 8
				perSafeMin_Sugar = 0
				perSafeMax_Sugar = 8

				bSel_Forage = False
				perMin_Forage = 50
				perMax_Forage = 100
				perSafeMin_Forage = 50
				perSafeMax_Forage = 100

				bSel_EE = True
				perMin_EE = 0
				perMax_EE = 7
				perSafeMin_EE = 0
				perSafeMax_EE = 7

				bSel_Pept = False
				perMin_Pept = 100
				perMax_Pept = 200
				perSafeMin_Pept = 100
				perSafeMax_Pept = 200

				bSel_RumenN = True
				perMin_RumenN = 100
				perMax_RumenN = 300
				perSafeMin_RumenN = 100
				perSafeMax_RumenN = 300

				bSel_PrcMet = False
				perMin_PrcMet = 100
				perMax_PrcMet = 120
				perSafeMin_PrcMet = 100
				perSafeMax_PrcMet = 120

				bSel_PrcLys = False
				perMin_PrcLys = 100
				perMax_PrcLys = 120
				perSafeMin_PrcLys = 100
				perSafeMax_PrcLys = 120
			' Same as Lactating Beef Cow except peNDF min 30 instead of 22 and NFC max 36 instead
			' of 100.
			Case "Dry Cow"
				bSel_DMI = True
				perMin_DMI = 98
				perMax_DMI = 100
				perSafeMin_DMI = 98
				perSafeMax_DMI = 100

				bSel_ME = True
				perMin_ME = 100
				perMax_ME = 110
				perSafeMin_ME = 100
				perSafeMax_ME = 110

				bSel_Met = True
				perMin_Met = 100
				perMax_Met = 200
				perSafeMin_Met = 100
				perSafeMax_Met = 200

				bSel_NDF = False
				perMin_NDF = 30
				perMax_NDF = 100
				perSafeMin_NDF = 30
				perSafeMax_NDF = 100

				bSel_peNDF = True
				perMin_peNDF = 30
				perMax_peNDF = 100
				perSafeMin_peNDF = 30
				perSafeMax_peNDF = 100

				bSel_NFC = True
				perMin_NFC = 0
				perMax_NFC = 36
				perSafeMin_NFC = 0
				perSafeMax_NFC = 36

				bSel_Starch = False
				perMin_Starch = 0
				perMax_Starch = 30
				perSafeMin_Starch = 0
				perSafeMax_Starch = 30

				bSel_Sugar = False
				perMin_Sugar = 0
				perMax_Sugar = 8
				perSafeMin_Sugar = 0
				perSafeMax_Sugar = 8

				bSel_Forage = False
				perMin_Forage = 50
				perMax_Forage = 100
				perSafeMin_Forage = 50
				perSafeMax_Forage = 100

				bSel_EE = True
				perMin_EE = 0
				perMax_EE = 7
				perSafeMin_EE = 0
				perSafeMax_EE = 7

				bSel_Pept = False
				perMin_Pept = 100
				perMax_Pept = 200
				perSafeMin_Pept = 100
				perSafeMax_Pept = 200

				bSel_RumenN = True
				perMin_RumenN = 100
				perMax_RumenN = 300
				perSafeMin_RumenN = 100
				perSafeMax_RumenN = 300

				bSel_PrcMet = False
				perMin_PrcMet = 100
				perMax_PrcMet = 120
				perSafeMin_PrcMet = 100
				perSafeMax_PrcMet = 120

				bSel_PrcLys = False
				perMin_PrcLys = 100
				perMax_PrcLys = 120
				perSafeMin_PrcLys = 100
				perSafeMax_PrcLys = 120
			' Beef-style limits, except peNDF 22 to 35 and NFC 33 to 40 as for the dairy cow.
			Case "Dual Purpose"
				bSel_DMI = True
				perMin_DMI = 98
				perMax_DMI = 100
				perSafeMin_DMI = 98
				perSafeMax_DMI = 100

				bSel_ME = True
				perMin_ME = 100
				perMax_ME = 110
				perSafeMin_ME = 100
				perSafeMax_ME = 110

				bSel_Met = True
				perMin_Met = 100
				perMax_Met = 200
				perSafeMin_Met = 100
				perSafeMax_Met = 200

				bSel_NDF = False
				perMin_NDF = 30
				perMax_NDF = 100
				perSafeMin_NDF = 30
				perSafeMax_NDF = 100

				bSel_peNDF = True
				perMin_peNDF = 22
				perMax_peNDF = 35
				perSafeMin_peNDF = 22
				perSafeMax_peNDF = 35

				bSel_NFC = True
				perMin_NFC = 33
				perMax_NFC = 40
				perSafeMin_NFC = 33
				perSafeMax_NFC = 40

				bSel_Starch = False
				perMin_Starch = 0
				perMax_Starch = 30
				perSafeMin_Starch = 0
				perSafeMax_Starch = 30

				bSel_Sugar = False
				perMin_Sugar = 0
				perMax_Sugar = 8
				perSafeMin_Sugar = 0
				perSafeMax_Sugar = 8

				bSel_Forage = False
				perMin_Forage = 50
				perMax_Forage = 100
				perSafeMin_Forage = 50
				perSafeMax_Forage = 100

				bSel_EE = True
				perMin_EE = 0
				perMax_EE = 7
				perSafeMin_EE = 0
				perSafeMax_EE = 7

				bSel_Pept = False
				perMin_Pept = 100
				perMax_Pept = 200
				perSafeMin_Pept = 100
				perSafeMax_Pept = 200

				bSel_RumenN = True
				perMin_RumenN = 100
				perMax_RumenN = 300
				perSafeMin_RumenN = 100
				perSafeMax_RumenN = 300

				bSel_PrcMet = False
				perMin_PrcMet = 100
				perMax_PrcMet = 120
				perSafeMin_PrcMet = 100
				perSafeMax_PrcMet = 120

				bSel_PrcLys = False
				perMin_PrcLys = 100
				perMax_PrcLys = 120
				perSafeMin_PrcLys = 100
				perSafeMax_PrcLys = 120
			' Same as Dual Purpose except the _Met set max of 120 and an EE max of 5.
			Case "Replacement Heifer"
				bSel_DMI = True
				perMin_DMI = 98
				perMax_DMI = 100
				perSafeMin_DMI = 98
				perSafeMax_DMI = 100

				bSel_ME = True
				perMin_ME = 100
				perMax_ME = 110
				perSafeMin_ME = 100
				perSafeMax_ME = 110

				bSel_Met = True
				perMin_Met = 100
				perMax_Met = 120
				perSafeMin_Met = 100
				perSafeMax_Met = 120

				bSel_NDF = False
				perMin_NDF = 30
				perMax_NDF = 100
				perSafeMin_NDF = 30
				perSafeMax_NDF = 100

				bSel_peNDF = True
				perMin_peNDF = 22
				perMax_peNDF = 35
				perSafeMin_peNDF = 22
				perSafeMax_peNDF = 35

				bSel_NFC = True
				perMin_NFC = 33
				perMax_NFC = 40
				perSafeMin_NFC = 33
				perSafeMax_NFC = 40

				bSel_Starch = False
				perMin_Starch = 0
				perMax_Starch = 30
				perSafeMin_Starch = 0
				perSafeMax_Starch = 30

				bSel_Sugar = False
				perMin_Sugar = 0
				perMax_Sugar = 8
				perSafeMin_Sugar = 0
				perSafeMax_Sugar = 8

				bSel_Forage = False
				perMin_Forage = 50
				perMax_Forage = 100
				perSafeMin_Forage = 50
				perSafeMax_Forage = 100

				bSel_EE = True
				perMin_EE = 0
				perMax_EE = 5
				perSafeMin_EE = 0
				perSafeMax_EE = 5

				bSel_Pept = False
				perMin_Pept = 100
				perMax_Pept = 200
				perSafeMin_Pept = 100
				perSafeMax_Pept = 200

				bSel_RumenN = True
				perMin_RumenN = 100
				perMax_RumenN = 300
				perSafeMin_RumenN = 100
				perSafeMax_RumenN = 300

				bSel_PrcMet = False
				perMin_PrcMet = 100
				perMax_PrcMet = 120
				perSafeMin_PrcMet = 100
				perSafeMax_PrcMet = 120

				bSel_PrcLys = False
				perMin_PrcLys = 100
				perMax_PrcLys = 120
				perSafeMin_PrcLys = 100
				perSafeMax_PrcLys = 120
			' Any other type string lands here. These values match Replacement Heifer except NDF
			' max 40 and a max of 200 for the _PrcMet and _PrcLys sets.
			Case Else
				bSel_DMI = True
				perMin_DMI = 98
				perMax_DMI = 100
				perSafeMin_DMI = 98
				perSafeMax_DMI = 100

				bSel_ME = True
				perMin_ME = 100
				perMax_ME = 110
				perSafeMin_ME = 100
				perSafeMax_ME = 110

				bSel_Met = True
				perMin_Met = 100
				perMax_Met = 120
				perSafeMin_Met = 100
				perSafeMax_Met = 120

				bSel_NDF = False
				perMin_NDF = 30
				perMax_NDF = 40
				perSafeMin_NDF = 30
				perSafeMax_NDF = 40

				bSel_peNDF = True
				perMin_peNDF = 22
				perMax_peNDF = 35
				perSafeMin_peNDF = 22
				perSafeMax_peNDF = 35

				bSel_NFC = True
				perMin_NFC = 33
				perMax_NFC = 40
				perSafeMin_NFC = 33
				perSafeMax_NFC = 40

				bSel_Starch = False
				perMin_Starch = 0
				perMax_Starch = 30
				perSafeMin_Starch = 0
				perSafeMax_Starch = 30

				bSel_Sugar = False
				perMin_Sugar = 0
				perMax_Sugar = 8
				perSafeMin_Sugar = 0
				perSafeMax_Sugar = 8

				bSel_Forage = False
				perMin_Forage = 50
				perMax_Forage = 100
				perSafeMin_Forage = 50
				perSafeMax_Forage = 100

				bSel_EE = True
				perMin_EE = 0
				perMax_EE = 5
				perSafeMin_EE = 0
				perSafeMax_EE = 5

				bSel_Pept = False
				perMin_Pept = 100
				perMax_Pept = 200
				perSafeMin_Pept = 100
				perSafeMax_Pept = 200

				bSel_RumenN = True
				perMin_RumenN = 100
				perMax_RumenN = 300
				perSafeMin_RumenN = 100
				perSafeMax_RumenN = 300

				bSel_PrcMet = False
				perMin_PrcMet = 100
				perMax_PrcMet = 200
				perSafeMin_PrcMet = 100
				perSafeMax_PrcMet = 200

				bSel_PrcLys = False
				perMin_PrcLys = 100
				perMax_PrcLys = 200
				perSafeMin_PrcLys = 100
				perSafeMax_PrcLys = 200
		End Select
		' The Single locals widen to Double when passed to the constructor. Keys are the short
		' names, while each stored Nutrient label carries a parenthesised suffix; the copy
		' constructor accepts both forms.
		_NCs.Add("DMI", New OptNutrientConstraintDefault("DMI (%Rqd)", bSel_DMI, perMin_DMI, perMax_DMI, perSafeMin_DMI, perSafeMax_DMI))
		_NCs.Add("ME", New OptNutrientConstraintDefault("ME (%Rqd)", bSel_ME, perMin_ME, perMax_ME, perSafeMin_ME, perSafeMax_ME))
		_NCs.Add("MP", New OptNutrientConstraintDefault("MP (%Rqd)", bSel_Met, perMin_Met, perMax_Met, perSafeMin_Met, perSafeMax_Met))
		_NCs.Add("NDF", New OptNutrientConstraintDefault("NDF (%DM)", bSel_NDF, perMin_NDF, perMax_NDF, perSafeMin_NDF, perSafeMax_NDF))
		_NCs.Add("peNDF", New OptNutrientConstraintDefault("peNDF (%NDF)", bSel_peNDF, perMin_peNDF, perMax_peNDF, perSafeMin_peNDF, perSafeMax_peNDF))
		_NCs.Add("NFC", New OptNutrientConstraintDefault("NFC (%DM)", bSel_NFC, perMin_NFC, perMax_NFC, perSafeMin_NFC, perSafeMax_NFC))
		_NCs.Add("Starch", New OptNutrientConstraintDefault("Starch (%DM)", bSel_Starch, perMin_Starch, perMax_Starch, perSafeMin_Starch, perSafeMax_Starch))
		_NCs.Add("Sugar", New OptNutrientConstraintDefault("Sugar (%DM)", bSel_Sugar, perMin_Sugar, perMax_Sugar, perSafeMin_Sugar, perSafeMax_Sugar))
		_NCs.Add("Forage", New OptNutrientConstraintDefault("Forage (%DM)", bSel_Forage, perMin_Forage, perMax_Forage, perSafeMin_Forage, perSafeMax_Forage))
		_NCs.Add("EE", New OptNutrientConstraintDefault("EE (%DM)", bSel_EE, perMin_EE, perMax_EE, perSafeMin_EE, perSafeMax_EE))
		_NCs.Add("Pept", New OptNutrientConstraintDefault("Pept (%Rqd)", bSel_Pept, perMin_Pept, perMax_Pept, perSafeMin_Pept, perSafeMax_Pept))
		_NCs.Add("Rumen-N", New OptNutrientConstraintDefault("Rumen-N (%Rqd)", bSel_RumenN, perMin_RumenN, perMax_RumenN, perSafeMin_RumenN, perSafeMax_RumenN))
		_NCs.Add("Met", New OptNutrientConstraintDefault("Met (%Rqd)", bSel_PrcMet, perMin_PrcMet, perMax_PrcMet, perSafeMin_PrcMet, perSafeMax_PrcMet))
		_NCs.Add("Lys", New OptNutrientConstraintDefault("Lys (%Rqd)", bSel_PrcLys, perMin_PrcLys, perMax_PrcLys, perSafeMin_PrcLys, perSafeMax_PrcLys))
	End Sub
#End Region
#End Region

End Class
