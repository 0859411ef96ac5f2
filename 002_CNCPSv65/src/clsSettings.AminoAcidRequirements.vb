Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Public Class clsSettings

#Region "Milk Protein Portions"

#Region "THR_Milk"

	''' <summary>
	''' Keeps each amino acid fraction and the beef target inside its own inclusive minimum and
	''' maximum whenever the value is written through these properties. Every property follows one
	''' pattern. The getter returns a private backing field. The setter compares the incoming Single
	''' with a matching _MIN and _MAX pair. If the value is out of range, it builds a two-line
	''' message in the class member ErrorMsg and throws an ApplicationException; otherwise it writes
	''' the backing field. The properties are independent, so they can be set in any order, and no
	''' check links one fraction to another.
	''' </summary>
	Public Property THR_Milk() As Single
		Get
			' Reading does no range check and returns whatever the backing field holds, so a value
			' written directly to _THR_Milk bypasses the setter's guard and comes back unchanged.
			THR_Milk = _THR_Milk
		End Get
		Set(ByVal Value As Single)
			' Both bounds are inclusive. With a minimum of 0.02 and a maximum of 0.06, a value of
			' 0.06 passes because neither test is true, while 0.061 makes the second test true and
			' is rejected.
			If Value < THR_Milk_MIN Or Value > THR_Milk_MAX Then
				' ErrorMsg is not declared here, so it is a member of the class. Each rejected set
				' overwrites it, and after the throw it still holds the text of the most recent
				' failure.
				ErrorMsg = "Invalid THR_Milk Value" & vbNewLine
				' With &, the Single bounds are turned into text using the current culture, so the
				' numbers in the message can show a decimal comma on some systems.
				ErrorMsg = ErrorMsg & "THR_Milk must be between " & THR_Milk_MIN & " and " & THR_Milk_MAX & "."
				' The throw comes before the assignment, so a rejected value leaves _THR_Milk
				' holding whatever it held before the call, and a caller that catches the
				' exception keeps the old value.
				Throw New System.ApplicationException(ErrorMsg)
			End If

			' Reached only when both range tests are false, so this is the single point where an
			' accepted value is stored.
			_THR_Milk = Value
		End Set
	End Property
#End Region

#Region "LEU_Milk"

	Public Property LEU_Milk() As Single
		Get
			LEU_Milk = _LEU_Milk
		End Get
		Set(ByVal Value As Single)
			' VB's Or evaluates both comparisons even when the first is already true. For plain
			' Single comparisons, the outcome is the same as a short-circuit test.
			If Value < LEU_Milk_MIN Or Value > LEU_Milk_MAX Then
				ErrorMsg = "Invalid LEU_Milk Value" & vbNewLine
				ErrorMsg = ErrorMsg & "LEU_Milk must be between " & LEU_Milk_MIN & " and " & LEU_Milk_MAX & "."
				' The message carries the property name and both bounds, so the caught exception's
				' Message alone tells which of the many similar settings failed and what range it
				' allows.
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_LEU_Milk = Value
		End Set
	End Property
#End Region

#Region "ILE_Milk"

	Public Property ILE_Milk() As Single
		Get
			ILE_Milk = _ILE_Milk
		End Get
		Set(ByVal Value As Single)
			' If ILE_Milk_MIN were ever greater than ILE_Milk_MAX, every value would be rejected:
			' any value not below the minimum would then be above the maximum, so no assignment
			' could succeed.
			If Value < ILE_Milk_MIN Or Value > ILE_Milk_MAX Then
				ErrorMsg = "Invalid ILE_Milk Value" & vbNewLine
				ErrorMsg = ErrorMsg & "ILE_Milk must be between " & ILE_Milk_MIN & " and " & ILE_Milk_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_ILE_Milk = Value
		End Set
	End Property
#End Region

#Region "VAL_Milk"

	Public Property VAL_Milk() As Single
		Get
			VAL_Milk = _VAL_Milk
		End Get
		Set(ByVal Value As Single)
			If Value < VAL_Milk_MIN Or Value > VAL_Milk_MAX Then
				ErrorMsg = "Invalid VAL_Milk Value" & vbNewLine
				ErrorMsg = ErrorMsg & "VAL_Milk must be between " & VAL_Milk_MIN & " and " & VAL_Milk_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_VAL_Milk = Value
		End Set
	End Property
#End Region

#Region "HIS_Milk"

	Public Property HIS_Milk() As Single
		Get
			HIS_Milk = _HIS_Milk
		End Get
		Set(ByVal Value As Single)
			' The test uses a strict less-than, so a value equal to HIS_Milk_MIN is kept. For a
			' minimum of 0.01, 0.01 passes and 0.0099 fails.
			If Value < HIS_Milk_MIN Or Value > HIS_Milk_MAX Then
				ErrorMsg = "Invalid HIS_Milk Value" & vbNewLine
				ErrorMsg = ErrorMsg & "HIS_Milk must be between " & HIS_Milk_MIN & " and " & HIS_Milk_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_HIS_Milk = Value
		End Set
	End Property
#End Region

#Region "PHE_Milk"

	Public Property PHE_Milk() As Single
		Get
			PHE_Milk = _PHE_Milk
		End Get
		Set(ByVal Value As Single)
			If Value < PHE_Milk_MIN Or Value > PHE_Milk_MAX Then
				ErrorMsg = "Invalid PHE_Milk Value" & vbNewLine
				ErrorMsg = ErrorMsg & "PHE_Milk must be between " & PHE_Milk_MIN & " and " & PHE_Milk_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_PHE_Milk = Value
		End Set
	End Property
#End Region

#Region "TRP_Milk"

	''' <summary>
	''' This is the last of the milk protein fractions. The milk group has no MET, LYS or ARG
	''' properties, unlike the maintenance, pregnancy and lactation groups that follow.
	''' </summary>
	Public Property TRP_Milk() As Single
		Get
			TRP_Milk = _TRP_Milk
		End Get
		Set(ByVal Value As Single)
			If Value < TRP_Milk_MIN Or Value > TRP_Milk_MAX Then
				ErrorMsg = "Invalid TRP_Milk Value" & vbNewLine
				ErrorMsg = ErrorMsg & "TRP_Milk must be between " & TRP_Milk_MIN & " and " & TRP_Milk_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_TRP_Milk = Value
		End Set
	End Property
#End Region

#End Region

#Region "Maintenance AA Portions"

#Region "MET_Maint"

	''' <summary>
	''' Maintenance fractions repeat the milk pattern with their own _Maint bounds and add MET, LYS
	''' and ARG. Setting one writes only _MET_Maint or ErrorMsg and never touches its milk,
	''' pregnancy or lactation counterpart.
	''' </summary>
	Public Property MET_Maint() As Single
		Get
			MET_Maint = _MET_Maint
		End Get
		Set(ByVal Value As Single)
			' Example: with bounds of 0.01 and 0.03, setting 0.005 makes the first test true.
			' ErrorMsg gets both lines, and the exception leaves _MET_Maint unchanged.
			If Value < MET_Maint_MIN Or Value > MET_Maint_MAX Then
				ErrorMsg = "Invalid MET_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "MET_Maint must be between " & MET_Maint_MIN & " and " & MET_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_MET_Maint = Value
		End Set
	End Property
#End Region

#Region "LYS_Maint"

	Public Property LYS_Maint() As Single
		Get
			LYS_Maint = _LYS_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < LYS_Maint_MIN Or Value > LYS_Maint_MAX Then
				ErrorMsg = "Invalid LYS_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "LYS_Maint must be between " & LYS_Maint_MIN & " and " & LYS_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_LYS_Maint = Value
		End Set
	End Property
#End Region

#Region "ARG_Maint"

	Public Property ARG_Maint() As Single
		Get
			ARG_Maint = _ARG_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < ARG_Maint_MIN Or Value > ARG_Maint_MAX Then
				ErrorMsg = "Invalid ARG_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "ARG_Maint must be between " & ARG_Maint_MIN & " and " & ARG_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_ARG_Maint = Value
		End Set
	End Property
#End Region

#Region "THR_Maint"

	Public Property THR_Maint() As Single
		Get
			THR_Maint = _THR_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < THR_Maint_MIN Or Value > THR_Maint_MAX Then
				ErrorMsg = "Invalid THR_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "THR_Maint must be between " & THR_Maint_MIN & " and " & THR_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_THR_Maint = Value
		End Set
	End Property
#End Region

#Region "LEU_Maint"

	Public Property LEU_Maint() As Single
		Get
			LEU_Maint = _LEU_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < LEU_Maint_MIN Or Value > LEU_Maint_MAX Then
				ErrorMsg = "Invalid LEU_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "LEU_Maint must be between " & LEU_Maint_MIN & " and " & LEU_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_LEU_Maint = Value
		End Set
	End Property
#End Region

#Region "ILE_Maint"

	Public Property ILE_Maint() As Single
		Get
			ILE_Maint = _ILE_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < ILE_Maint_MIN Or Value > ILE_Maint_MAX Then
				ErrorMsg = "Invalid ILE_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "ILE_Maint must be between " & ILE_Maint_MIN & " and " & ILE_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_ILE_Maint = Value
		End Set
	End Property
#End Region

#Region "VAL_Maint"

	Public Property VAL_Maint() As Single
		Get
			VAL_Maint = _VAL_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < VAL_Maint_MIN Or Value > VAL_Maint_MAX Then
				ErrorMsg = "Invalid VAL_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "VAL_Maint must be between " & VAL_Maint_MIN & " and " & VAL_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_VAL_Maint = Value
		End Set
	End Property
#End Region

#Region "HIS_Maint"

	Public Property HIS_Maint() As Single
		Get
			HIS_Maint = _HIS_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < HIS_Maint_MIN Or Value > HIS_Maint_MAX Then
				ErrorMsg = "Invalid HIS_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "HIS_Maint must be between " & HIS_Maint_MIN & " and " & HIS_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_HIS_Maint = Value
		End Set
	End Property
#End Region

#Region "PHE_Maint"

	Public Property PHE_Maint() As Single
		Get
			PHE_Maint = _PHE_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < PHE_Maint_MIN Or Value > PHE_Maint_MAX Then
				ErrorMsg = "Invalid PHE_Maint Value" & vbNewLine
				ErrorMsg = ErrorMsg & "PHE_Maint must be between " & PHE_Maint_MIN & " and " & PHE_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_PHE_Maint = Value
		End Set
	End Property
#End Region

#Region "TRP_Maint"

	Public Property TRP_Maint() As Single
		Get
			TRP_Maint = _TRP_Maint
		End Get
		Set(ByVal Value As Single)
			If Value < TRP_Maint_MIN Or Value > TRP_Maint_MAX Then
				ErrorMsg = "Invalid TRP_Maint Value" & vbNewLine
				' The second line ends with a period after the maximum, giving text of the form
				' "TRP_Maint must be between 0.01 and 0.02." beneath the first line.
				ErrorMsg = ErrorMsg & "TRP_Maint must be between " & TRP_Maint_MIN & " and " & TRP_Maint_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_TRP_Maint = Value
		End Set
	End Property
#End Region

#End Region

#Region "Pregnant AA Portions"

#Region "MET_Preg"

	''' <summary>
	''' Pregnancy fractions follow the same guard with _Preg bounds. Because each property is
	''' independent, a caller that loads all ten in turn and stops at the first exception is left
	''' with the earlier ones already stored and the rest unchanged.
	''' </summary>
	Public Property MET_Preg() As Single
		Get
			MET_Preg = _MET_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < MET_Preg_MIN Or Value > MET_Preg_MAX Then
				ErrorMsg = "Invalid MET_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "MET_Preg must be between " & MET_Preg_MIN & " and " & MET_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_MET_Preg = Value
		End Set
	End Property
#End Region

#Region "LYS_Preg"

	Public Property LYS_Preg() As Single
		Get
			LYS_Preg = _LYS_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < LYS_Preg_MIN Or Value > LYS_Preg_MAX Then
				ErrorMsg = "Invalid LYS_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "LYS_Preg must be between " & LYS_Preg_MIN & " and " & LYS_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_LYS_Preg = Value
		End Set
	End Property
#End Region

#Region "ARG_Preg"

	Public Property ARG_Preg() As Single
		Get
			ARG_Preg = _ARG_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < ARG_Preg_MIN Or Value > ARG_Preg_MAX Then
				ErrorMsg = "Invalid ARG_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "ARG_Preg must be between " & ARG_Preg_MIN & " and " & ARG_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_ARG_Preg = Value
		End Set
	End Property
#End Region

#Region "THR_Preg"

	Public Property THR_Preg() As Single
		Get
			THR_Preg = _THR_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < THR_Preg_MIN Or Value > THR_Preg_MAX Then
				ErrorMsg = "Invalid THR_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "THR_Preg must be between " & THR_Preg_MIN & " and " & THR_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_THR_Preg = Value
		End Set
	End Property
#End Region

#Region "LEU_Preg"

	Public Property LEU_Preg() As Single
		Get
			LEU_Preg = _LEU_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < LEU_Preg_MIN Or Value > LEU_Preg_MAX Then
				ErrorMsg = "Invalid LEU_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "LEU_Preg must be between " & LEU_Preg_MIN & " and " & LEU_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_LEU_Preg = Value
		End Set
	End Property
#End Region

#Region "ILE_Preg"

	Public Property ILE_Preg() As Single
		Get
			ILE_Preg = _ILE_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < ILE_Preg_MIN Or Value > ILE_Preg_MAX Then
				ErrorMsg = "Invalid ILE_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "ILE_Preg must be between " & ILE_Preg_MIN & " and " & ILE_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_ILE_Preg = Value
		End Set
	End Property
#End Region

#Region "VAL_Preg"

	Public Property VAL_Preg() As Single
		Get
			VAL_Preg = _VAL_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < VAL_Preg_MIN Or Value > VAL_Preg_MAX Then
				ErrorMsg = "Invalid VAL_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "VAL_Preg must be between " & VAL_Preg_MIN & " and " & VAL_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			' Like every setter here, this one does not compare with the current value or raise
			' any notification; assigning the same value again simply rewrites the field.
			_VAL_Preg = Value
		End Set
	End Property
#End Region

#Region "HIS_Preg"

	Public Property HIS_Preg() As Single
		Get
			HIS_Preg = _HIS_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < HIS_Preg_MIN Or Value > HIS_Preg_MAX Then
				ErrorMsg = "Invalid HIS_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "HIS_Preg must be between " & HIS_Preg_MIN & " and " & HIS_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_HIS_Preg = Value
		End Set
	End Property
#End Region

#Region "PHE_Preg"

	Public Property PHE_Preg() As Single
		Get
			PHE_Preg = _PHE_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < PHE_Preg_MIN Or Value > PHE_Preg_MAX Then
				ErrorMsg = "Invalid PHE_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "PHE_Preg must be between " & PHE_Preg_MIN & " and " & PHE_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_PHE_Preg = Value
		End Set
	End Property
#End Region

#Region "TRP_Preg"

	Public Property TRP_Preg() As Single
		Get
			TRP_Preg = _TRP_Preg
		End Get
		Set(ByVal Value As Single)
			If Value < TRP_Preg_MIN Or Value > TRP_Preg_MAX Then
				ErrorMsg = "Invalid TRP_Preg Value" & vbNewLine
				ErrorMsg = ErrorMsg & "TRP_Preg must be between " & TRP_Preg_MIN & " and " & TRP_Preg_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_TRP_Preg = Value
		End Set
	End Property
#End Region

#End Region

#Region "Lactating Cow AA Portions"

#Region "MET_Lact"

	''' <summary>
	''' Lactation fractions cover the same ten amino acids as the maintenance and pregnancy groups,
	''' each checked against its own _Lact bounds.
	''' </summary>
	Public Property MET_Lact() As Single
		Get
			MET_Lact = _MET_Lact
		End Get
		Set(ByVal Value As Single)
			If Value < MET_Lact_MIN Or Value > MET_Lact_MAX Then
				ErrorMsg = "Invalid MET_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "MET_Lact must be between " & MET_Lact_MIN & " and " & MET_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_MET_Lact = Value
		End Set
	End Property
#End Region

#Region "LYS_Lact"

	Public Property LYS_Lact() As Single
		Get
			LYS_Lact = _LYS_Lact
		End Get
		Set(ByVal Value As Single)
			' vbNewLine ends the first part, so the message shows as two lines, and anything that
			' logs it will carry the line break along.
			If Value < LYS_Lact_MIN Or Value > LYS_Lact_MAX Then
				ErrorMsg = "Invalid LYS_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "LYS_Lact must be between " & LYS_Lact_MIN & " and " & LYS_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_LYS_Lact = Value
		End Set
	End Property
#End Region

#Region "ARG_Lact"

	Public Property ARG_Lact() As Single
		Get
			ARG_Lact = _ARG_Lact
		End Get
		Set(ByVal Value As Single)
			If Value < ARG_Lact_MIN Or Value > ARG_Lact_MAX Then
				ErrorMsg = "Invalid ARG_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "ARG_Lact must be between " & ARG_Lact_MIN & " and " & ARG_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_ARG_Lact = Value
		End Set
	End Property
#End Region

#Region "THR_Lact"

	Public Property THR_Lact() As Single
		Get
			THR_Lact = _THR_Lact
		End Get
		Set(ByVal Value As Single)
			If Value < THR_Lact_MIN Or Value > THR_Lact_MAX Then
				ErrorMsg = "Invalid THR_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "THR_Lact must be between " & THR_Lact_MIN & " and " & THR_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_THR_Lact = Value
		End Set
	End Property
#End Region

#Region "LEU_Lact"

	Public Property LEU_Lact() As Single
		Get
			LEU_Lact = _LEU_Lact
		End Get
		Set(ByVal Value As Single)
			If Value < LEU_Lact_MIN Or Value > LEU_Lact_MAX Then
				ErrorMsg = "Invalid LEU_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "LEU_Lact must be between " & LEU_Lact_MIN & " and " & LEU_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_LEU_Lact = Value
		End Set
	End Property
#End Region

#Region "ILE_Lact"

	Public Property ILE_Lact() As Single
		Get
			ILE_Lact = _ILE_Lact
		End Get
		Set(ByVal Value As Single)
			If Value < ILE_Lact_MIN Or Value > ILE_Lact_MAX Then
				ErrorMsg = "Invalid ILE_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "ILE_Lact must be between " & ILE_Lact_MIN & " and " & ILE_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_ILE_Lact = Value
		End Set
	End Property
#End Region

#Region "VAL_Lact"

	Public Property VAL_Lact() As Single
		Get
			VAL_Lact = _VAL_Lact
		End Get
		Set(ByVal Value As Single)
			' The range test and both halves of the message all name VAL_Lact_MIN and
			' VAL_Lact_MAX. A copy of this block for another property needs every one of these
			' names changed, or it will check against the wrong bounds.
			If Value < VAL_Lact_MIN Or Value > VAL_Lact_MAX Then
				ErrorMsg = "Invalid VAL_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "VAL_Lact must be between " & VAL_Lact_MIN & " and " & VAL_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_VAL_Lact = Value
		End Set
	End Property
#End Region

#Region "HIS_Lact"

	Public Property HIS_Lact() As Single
		Get
			HIS_Lact = _HIS_Lact
		End Get
		Set(ByVal Value As Single)
			If Value < HIS_Lact_MIN Or Value > HIS_Lact_MAX Then
				ErrorMsg = "Invalid HIS_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "HIS_Lact must be between " & HIS_Lact_MIN & " and " & HIS_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_HIS_Lact = Value
		End Set
	End Property
#End Region

#Region "PHE_Lact"

	Public Property PHE_Lact() As Single
		Get
			PHE_Lact = _PHE_Lact
		End Get
		Set(ByVal Value As Single)
			If Value < PHE_Lact_MIN Or Value > PHE_Lact_MAX Then
				ErrorMsg = "Invalid PHE_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "PHE_Lact must be between " & PHE_Lact_MIN & " and " & PHE_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_PHE_Lact = Value
		End Set
	End Property
#End Region

#Region "TRP_Lact"

	Public Property TRP_Lact() As Single
		Get
			TRP_Lact = _TRP_Lact
		End Get
		Set(ByVal Value As Single)
			If Value < TRP_Lact_MIN Or Value > TRP_Lact_MAX Then
				ErrorMsg = "Invalid TRP_Lact Value" & vbNewLine
				ErrorMsg = ErrorMsg & "TRP_Lact must be between " & TRP_Lact_MIN & " and " & TRP_Lact_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			_TRP_Lact = Value
		End Set
	End Property
#End Region

#End Region

	''' <summary>
	''' This target stands outside the amino acid regions but is guarded in exactly the same way,
	''' with its own Target_1st_Lact_Beef_MIN and Target_1st_Lact_Beef_MAX.
	''' </summary>
	Public Property Target_1st_Lact_Beef() As Single
		Get
			Target_1st_Lact_Beef = _Target_1st_Lact_Beef
		End Get
		Set(ByVal Value As Single)
			' With bounds of 0.5 and 1, a value of 1 is stored, while 1.5 is refused and the
			' previous target stays in place.
			If Value < Target_1st_Lact_Beef_MIN Or Value > Target_1st_Lact_Beef_MAX Then
				ErrorMsg = "Invalid Target_1st_Lact_Beef Value" & vbNewLine
				ErrorMsg = ErrorMsg & "Target_1st_Lact_Beef must be between " & Target_1st_Lact_Beef_MIN & " and " & Target_1st_Lact_Beef_MAX & "."
				Throw New System.ApplicationException(ErrorMsg)
			End If

			' This is the only line that changes the stored target, reached after neither range
			' test fires.
			_Target_1st_Lact_Beef = Value
		End Set
	End Property

End Class
