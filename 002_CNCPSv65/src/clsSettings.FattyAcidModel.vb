Option Strict Off
Option Explicit On

Imports ADOX
Imports JRO

Partial Public Class clsSettings


#Region "Experimental Section"
    ''' <summary>
    ''' Exposes a group of Single settings as properties, each stored in a private field whose name
    ''' starts with an underscore and paired with its own _MIN and _MAX limits declared elsewhere in
    ''' the partial class. Every getter returns its field unchanged. Every setter compares the
    ''' incoming value with both limits before storing it, so a field changes only through an
    ''' accepted value. A rejected value leaves the field as it was, writes a two-line text into the
    ''' shared ErrorMsg member and throws an ApplicationException carrying that text for the caller
    ''' to catch. No setter reads another property, so they may be assigned in any order.
    ''' </summary>
    Public Property Target_2nd_Lact_Beef() As Single
        Get
            ' The getter assigns to the property name, which is Visual Basic's implicit return
            ' value. Reading never revalidates: it returns whatever the last accepted set stored,
            ' or the field's initial value if nothing has been set yet.
            Target_2nd_Lact_Beef = _Target_2nd_Lact_Beef
        End Get
        Set(value As Single)

            ' Bounds are inclusive because the test uses strict less-than and greater-than, so a
            ' value exactly equal to either limit passes. With limits of 0 and 1, for example, 1
            ' is stored, while 1.01 fails the second comparison and is rejected. Or, unlike
            ' OrElse, always evaluates both comparisons, which does no harm here because neither
            ' comparison has side effects.
            If value < Target_2nd_Lact_Beef_MIN Or value > Target_2nd_Lact_Beef_MAX Then
                ' ErrorMsg is a class-level member, not a local. Each rejection overwrites it, and
                ' it still holds the text of the most recent failure after the exception leaves.
                ' vbCrLf puts the limits on a second line.
                ErrorMsg = "Invalid Target_2nd_Lact_Beef Value" & vbCrLf
                ' CStr formats the limits with the current culture, so the decimal separator in
                ' the message follows the machine's settings. With limits 0.5 and 2, the second
                ' line reads "Target_2nd_Lact_Beef must be between 0.5 and 2." on an English
                ' system.
                ErrorMsg = ErrorMsg & "Target_2nd_Lact_Beef must be between " & CStr(Target_2nd_Lact_Beef_MIN) & " and " & CStr(Target_2nd_Lact_Beef_MAX) & "."
                ' Throwing before the assignment below is what keeps an out-of-range value out of
                ' the field. Nothing here catches the exception, so the code that set the property
                ' must handle it, or the failure travels further up the call stack.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Reached only when both comparisons are false, so the stored value lies within the
            ' limits as they stood at the moment of the set.
            _Target_2nd_Lact_Beef = value
        End Set
    End Property

    ''' <summary>
    ''' Guards _Target_3rd_Lact_Beef with Target_3rd_Lact_Beef_MIN and _MAX. After a rejected set,
    ''' the getter still returns the value stored before the attempt.
    ''' </summary>
    Public Property Target_3rd_Lact_Beef() As Single
        Get
            Target_3rd_Lact_Beef = _Target_3rd_Lact_Beef
        End Get
        Set(value As Single)

            ' Both limits are inclusive here as well, so a value equal to either one is accepted
            ' and stored.
            If value < Target_3rd_Lact_Beef_MIN Or value > Target_3rd_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_3rd_Lact_Beef Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Target_3rd_Lact_Beef must be between " & CStr(Target_3rd_Lact_Beef_MIN) & " and " & CStr(Target_3rd_Lact_Beef_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Target_3rd_Lact_Beef = value
        End Set
    End Property

    ''' <summary>
    ''' Stores _Target_gt3rd_Lact_Beef only after the range test. A failed set between two
    ''' successful ones therefore leaves the earlier value in place.
    ''' </summary>
    Public Property Target_gt3rd_Lact_Beef() As Single
        Get
            Target_gt3rd_Lact_Beef = _Target_gt3rd_Lact_Beef
        End Get
        Set(value As Single)

            If value < Target_gt3rd_Lact_Beef_MIN Or value > Target_gt3rd_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_gt3rd_Lact_Beef Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Target_gt3rd_Lact_Beef must be between " & CStr(Target_gt3rd_Lact_Beef_MIN) & " and " & CStr(Target_gt3rd_Lact_Beef_MAX) & "."
                ' The text built in ErrorMsg is passed into the exception, so a caller can show
                ' the exception's Message directly without reading ErrorMsg.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Target_gt3rd_Lact_Beef = value
        End Set
    End Property


    ''' <summary>
    ''' Starts the dairy targets, which follow the same check-then-store order as the beef
    ''' properties above. Changing a limit constant changes what these setters accept without any
    ''' edit to this code.
    ''' </summary>
    Public Property Target_1st_Lact_Dairy() As Single
        Get
            Target_1st_Lact_Dairy = _Target_1st_Lact_Dairy
        End Get
        Set(value As Single)

            ' For a value of 5 with limits 1 and 4, the first comparison is false and the second
            ' is true, so the set is rejected and _Target_1st_Lact_Dairy keeps its old value.
            If value < Target_1st_Lact_Dairy_MIN Or value > Target_1st_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_1st_Lact_Dairy Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Target_1st_Lact_Dairy must be between " & CStr(Target_1st_Lact_Dairy_MIN) & " and " & CStr(Target_1st_Lact_Dairy_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Target_1st_Lact_Dairy = value
        End Set
    End Property
    ''' <summary>
    ''' Validates against Target_2nd_Lact_Dairy_MIN and _MAX. The getter hands back the field as
    ''' stored, with no conversion.
    ''' </summary>
    Public Property Target_2nd_Lact_Dairy() As Single
        Get
            Target_2nd_Lact_Dairy = _Target_2nd_Lact_Dairy
        End Get
        Set(value As Single)

            If value < Target_2nd_Lact_Dairy_MIN Or value > Target_2nd_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_2nd_Lact_Dairy Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Target_2nd_Lact_Dairy must be between " & CStr(Target_2nd_Lact_Dairy_MIN) & " and " & CStr(Target_2nd_Lact_Dairy_MAX) & "."
                ' ApplicationException is raised for every rejection in this group. Code that
                ' handles one of these setters can catch that type and treat every range failure
                ' the same way.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Target_2nd_Lact_Dairy = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same inclusive-limit rule. A value equal to Target_3rd_Lact_Dairy_MAX is
    ''' accepted and stored.
    ''' </summary>
    Public Property Target_3rd_Lact_Dairy() As Single
        Get
            Target_3rd_Lact_Dairy = _Target_3rd_Lact_Dairy
        End Get
        Set(value As Single)

            If value < Target_3rd_Lact_Dairy_MIN Or value > Target_3rd_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_3rd_Lact_Dairy Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Target_3rd_Lact_Dairy must be between " & CStr(Target_3rd_Lact_Dairy_MIN) & " and " & CStr(Target_3rd_Lact_Dairy_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Target_3rd_Lact_Dairy = value
        End Set
    End Property
    Public Property Target_gt3rd_Lact_Dairy() As Single
        Get
            Target_gt3rd_Lact_Dairy = _Target_gt3rd_Lact_Dairy
        End Get
        Set(value As Single)

            If value < Target_gt3rd_Lact_Dairy_MIN Or value > Target_gt3rd_Lact_Dairy_MAX Then
                ' The first line of the message names the property, so a caller that shows the
                ' text to a user can tell which setting failed.
                ErrorMsg = "Invalid Target_gt3rd_Lact_Dairy Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Target_gt3rd_Lact_Dairy must be between " & CStr(Target_gt3rd_Lact_Dairy_MIN) & " and " & CStr(Target_gt3rd_Lact_Dairy_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Target_gt3rd_Lact_Dairy = value
        End Set
    End Property


    ''' <summary>
    ''' Maint_NP_to_MP has no dependency on the lactation targets. Its range is governed only by its
    ''' own pair of limit constants.
    ''' </summary>
    Public Property Maint_NP_to_MP() As Single
        Get
            Maint_NP_to_MP = _Maint_NP_to_MP
        End Get
        Set(value As Single)

            ' When Maint_NP_to_MP_MIN equals Maint_NP_to_MP_MAX, only that single value passes. If
            ' MIN were greater than MAX, every value would fail one of the two comparisons.
            If value < Maint_NP_to_MP_MIN Or value > Maint_NP_to_MP_MAX Then
                ErrorMsg = "Invalid Maint_NP_to_MP Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Maint_NP_to_MP must be between " & CStr(Maint_NP_to_MP_MIN) & " and " & CStr(Maint_NP_to_MP_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Maint_NP_to_MP = value
        End Set
    End Property

    ''' <summary>
    ''' Starts the FtCHO_ settings. Each one is checked independently, so nothing here forces the
    ''' C16_0, C16_1, C18_0 and C_Other values to add up to any total.
    ''' </summary>
    Public Property FtCHO_C16_0() As Single
        Get
            FtCHO_C16_0 = _FtCHO_C16_0
        End Get
        Set(value As Single)

            ' Rejects FtCHO_C16_0 values outside the inclusive range and leaves _FtCHO_C16_0
            ' unchanged when it does.
            If value < FtCHO_C16_0_MIN Or value > FtCHO_C16_0_MAX Then
                ErrorMsg = "Invalid FtCHO_C16_0 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FtCHO_C16_0 must be between " & CStr(FtCHO_C16_0_MIN) & " and " & CStr(FtCHO_C16_0_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _FtCHO_C16_0 = value
        End Set
    End Property


    ''' <summary>
    ''' Same guard for _FtCHO_C16_1, using its own FtCHO_C16_1_MIN and _MAX rather than the limits
    ''' of any neighbouring property.
    ''' </summary>
    Public Property FtCHO_C16_1() As Single
        Get
            FtCHO_C16_1 = _FtCHO_C16_1
        End Get
        Set(value As Single)

            If value < FtCHO_C16_1_MIN Or value > FtCHO_C16_1_MAX Then
                ErrorMsg = "Invalid FtCHO_C16_1 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FtCHO_C16_1 must be between " & CStr(FtCHO_C16_1_MIN) & " and " & CStr(FtCHO_C16_1_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _FtCHO_C16_1 = value
        End Set
    End Property
    ''' <summary>
    ''' Guards _FtCHO_C18_0. A rejected assignment throws before the field is touched.
    ''' </summary>
    Public Property FtCHO_C18_0() As Single
        Get
            FtCHO_C18_0 = _FtCHO_C18_0
        End Get
        Set(value As Single)

            If value < FtCHO_C18_0_MIN Or value > FtCHO_C18_0_MAX Then
                ErrorMsg = "Invalid FtCHO_C18_0 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FtCHO_C18_0 must be between " & CStr(FtCHO_C18_0_MIN) & " and " & CStr(FtCHO_C18_0_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _FtCHO_C18_0 = value
        End Set
    End Property


    ''' <summary>
    ''' FtCHO_C_Other is validated like the chain-specific values above. No range checks are shared
    ''' between these properties.
    ''' </summary>
    Public Property FtCHO_C_Other() As Single
        Get
            FtCHO_C_Other = _FtCHO_C_Other
        End Get
        Set(value As Single)

            If value < FtCHO_C_Other_MIN Or value > FtCHO_C_Other_MAX Then
                ErrorMsg = "Invalid FtCHO_C_Other Value" & vbCrLf
                ErrorMsg = ErrorMsg & "FtCHO_C_Other must be between " & CStr(FtCHO_C_Other_MIN) & " and " & CStr(FtCHO_C_Other_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _FtCHO_C_Other = value
        End Set
    End Property

    ''' <summary>
    ''' Starts the RumenFA_ settings. Like the FtCHO_ group, each member is checked alone, and no
    ''' combined rule ties the values together.
    ''' </summary>
    Public Property RumenFA_C16_0() As Single
        Get
            RumenFA_C16_0 = _RumenFA_C16_0
        End Get
        Set(value As Single)

            ' An accepted RumenFA_C16_0 replaces the previous value outright. Nothing accumulates,
            ' and nothing is averaged.
            If value < RumenFA_C16_0_MIN Or value > RumenFA_C16_0_MAX Then
                ErrorMsg = "Invalid RumenFA_C16_0 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "RumenFA_C16_0 must be between " & CStr(RumenFA_C16_0_MIN) & " and " & CStr(RumenFA_C16_0_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _RumenFA_C16_0 = value
        End Set
    End Property


    ''' <summary>
    ''' Guards _RumenFA_C16_1 with its own pair of limits.
    ''' </summary>
    Public Property RumenFA_C16_1() As Single
        Get
            RumenFA_C16_1 = _RumenFA_C16_1
        End Get
        Set(value As Single)

            If value < RumenFA_C16_1_MIN Or value > RumenFA_C16_1_MAX Then
                ErrorMsg = "Invalid RumenFA_C16_1 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "RumenFA_C16_1 must be between " & CStr(RumenFA_C16_1_MIN) & " and " & CStr(RumenFA_C16_1_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _RumenFA_C16_1 = value
        End Set
    End Property
    ''' <summary>
    ''' Guards _RumenFA_C18_0. On failure, ErrorMsg ends up holding this property's message in place
    ''' of any earlier one.
    ''' </summary>
    Public Property RumenFA_C18_0() As Single
        Get
            RumenFA_C18_0 = _RumenFA_C18_0
        End Get
        Set(value As Single)

            If value < RumenFA_C18_0_MIN Or value > RumenFA_C18_0_MAX Then
                ErrorMsg = "Invalid RumenFA_C18_0 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "RumenFA_C18_0 must be between " & CStr(RumenFA_C18_0_MIN) & " and " & CStr(RumenFA_C18_0_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _RumenFA_C18_0 = value
        End Set
    End Property


    ''' <summary>
    ''' RumenFA_C_Other follows the same inclusive check, then store, order.
    ''' </summary>
    Public Property RumenFA_C_Other() As Single
        Get
            RumenFA_C_Other = _RumenFA_C_Other
        End Get
        Set(value As Single)

            If value < RumenFA_C_Other_MIN Or value > RumenFA_C_Other_MAX Then
                ErrorMsg = "Invalid RumenFA_C_Other Value" & vbCrLf
                ErrorMsg = ErrorMsg & "RumenFA_C_Other must be between " & CStr(RumenFA_C_Other_MIN) & " and " & CStr(RumenFA_C_Other_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _RumenFA_C_Other = value
        End Set
    End Property

    ''' <summary>
    ''' Starts the Rumen_FFA_Digest_ settings, one property per named chain. Every setter is
    ''' independent, so they can be assigned in any order when loading.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C12() As Single
        Get
            Rumen_FFA_Digest_C12 = _Rumen_FFA_Digest_C12
        End Get
        Set(value As Single)

            ' For limits of 0 and 1, a value of 0 passes because 0 < 0 is false, while -0.1 fails
            ' the first comparison and throws.
            If value < Rumen_FFA_Digest_C12_MIN Or value > Rumen_FFA_Digest_C12_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C12 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C12 must be between " & CStr(Rumen_FFA_Digest_C12_MIN) & " and " & CStr(Rumen_FFA_Digest_C12_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C12 = value
        End Set
    End Property


    ''' <summary>
    ''' Guards _Rumen_FFA_Digest_C14 with Rumen_FFA_Digest_C14_MIN and _MAX.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C14() As Single
        Get
            Rumen_FFA_Digest_C14 = _Rumen_FFA_Digest_C14
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C14_MIN Or value > Rumen_FFA_Digest_C14_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C14 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C14 must be between " & CStr(Rumen_FFA_Digest_C14_MIN) & " and " & CStr(Rumen_FFA_Digest_C14_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C14 = value
        End Set
    End Property

    ''' <summary>
    ''' Guards _Rumen_FFA_Digest_C16_0. The getter returns it without any recalculation.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C16_0() As Single
        Get
            Rumen_FFA_Digest_C16_0 = _Rumen_FFA_Digest_C16_0
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C16_0_MIN Or value > Rumen_FFA_Digest_C16_0_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C16_0 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C16_0 must be between " & CStr(Rumen_FFA_Digest_C16_0_MIN) & " and " & CStr(Rumen_FFA_Digest_C16_0_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C16_0 = value
        End Set
    End Property

    ''' <summary>
    ''' Same check for _Rumen_FFA_Digest_C16_1, with limits separate from those of the C16_0
    ''' property.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C16_1() As Single
        Get
            Rumen_FFA_Digest_C16_1 = _Rumen_FFA_Digest_C16_1
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C16_1_MIN Or value > Rumen_FFA_Digest_C16_1_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C16_1 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C16_1 must be between " & CStr(Rumen_FFA_Digest_C16_1_MIN) & " and " & CStr(Rumen_FFA_Digest_C16_1_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C16_1 = value
        End Set
    End Property

    ''' <summary>
    ''' Guards _Rumen_FFA_Digest_C18_0. A rejected set leaves it and all the other fields untouched.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_0() As Single
        Get
            Rumen_FFA_Digest_C18_0 = _Rumen_FFA_Digest_C18_0
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C18_0_MIN Or value > Rumen_FFA_Digest_C18_0_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_0 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C18_0 must be between " & CStr(Rumen_FFA_Digest_C18_0_MIN) & " and " & CStr(Rumen_FFA_Digest_C18_0_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_0 = value
        End Set
    End Property

    ''' <summary>
    ''' The Trans and Cis variants below have separate fields and limits, so they can be given
    ''' different ranges and values.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_1_Trans() As Single
        Get
            Rumen_FFA_Digest_C18_1_Trans = _Rumen_FFA_Digest_C18_1_Trans
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C18_1_Trans_MIN Or value > Rumen_FFA_Digest_C18_1_Trans_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_1_Trans Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C18_1_Trans must be between " & CStr(Rumen_FFA_Digest_C18_1_Trans_MIN) & " and " & CStr(Rumen_FFA_Digest_C18_1_Trans_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_1_Trans = value
        End Set
    End Property

    ''' <summary>
    ''' Guards _Rumen_FFA_Digest_C18_1_Cis independently of the Trans property above.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_1_Cis() As Single
        Get
            Rumen_FFA_Digest_C18_1_Cis = _Rumen_FFA_Digest_C18_1_Cis
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C18_1_Cis_MIN Or value > Rumen_FFA_Digest_C18_1_Cis_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_1_Cis Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C18_1_Cis must be between " & CStr(Rumen_FFA_Digest_C18_1_Cis_MIN) & " and " & CStr(Rumen_FFA_Digest_C18_1_Cis_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_1_Cis = value
        End Set
    End Property

    ''' <summary>
    ''' Guards _Rumen_FFA_Digest_C18_2 with its own inclusive limits.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_2() As Single
        Get
            Rumen_FFA_Digest_C18_2 = _Rumen_FFA_Digest_C18_2
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C18_2_MIN Or value > Rumen_FFA_Digest_C18_2_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_2 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C18_2 must be between " & CStr(Rumen_FFA_Digest_C18_2_MIN) & " and " & CStr(Rumen_FFA_Digest_C18_2_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_2 = value
        End Set
    End Property

    ''' <summary>
    ''' Guards _Rumen_FFA_Digest_C18_3. A value equal to either limit is stored.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_3() As Single
        Get
            Rumen_FFA_Digest_C18_3 = _Rumen_FFA_Digest_C18_3
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C18_3_MIN Or value > Rumen_FFA_Digest_C18_3_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_3 Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C18_3 must be between " & CStr(Rumen_FFA_Digest_C18_3_MIN) & " and " & CStr(Rumen_FFA_Digest_C18_3_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_3 = value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_FFA_Digest_C_Other closes the digestion group and uses the same reject-before-store
    ''' order.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C_Other() As Single
        Get
            Rumen_FFA_Digest_C_Other = _Rumen_FFA_Digest_C_Other
        End Get
        Set(value As Single)

            If value < Rumen_FFA_Digest_C_Other_MIN Or value > Rumen_FFA_Digest_C_Other_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C_Other Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_FFA_Digest_C_Other must be between " & CStr(Rumen_FFA_Digest_C_Other_MIN) & " and " & CStr(Rumen_FFA_Digest_C_Other_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C_Other = value
        End Set
    End Property

    ''' <summary>
    ''' Starts the Rumen_kd_ pair. Each one is checked only against its own limits, with no relation
    ''' enforced to the ID_ values below.
    ''' </summary>
    Public Property Rumen_kd_Glycerol() As Single
        Get
            Rumen_kd_Glycerol = _Rumen_kd_Glycerol
        End Get
        Set(value As Single)

            If value < Rumen_kd_Glycerol_MIN Or value > Rumen_kd_Glycerol_MAX Then
                ErrorMsg = "Invalid Rumen_kd_Glycerol Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_kd_Glycerol must be between " & CStr(Rumen_kd_Glycerol_MIN) & " and " & CStr(Rumen_kd_Glycerol_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_kd_Glycerol = value
        End Set
    End Property
    ''' <summary>
    ''' Guards _Rumen_kd_Pigment. When the setter throws, it has already overwritten ErrorMsg.
    ''' </summary>
    Public Property Rumen_kd_Pigment() As Single
        Get
            Rumen_kd_Pigment = _Rumen_kd_Pigment
        End Get
        Set(value As Single)

            If value < Rumen_kd_Pigment_MIN Or value > Rumen_kd_Pigment_MAX Then
                ErrorMsg = "Invalid Rumen_kd_Pigment Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Rumen_kd_Pigment must be between " & CStr(Rumen_kd_Pigment_MIN) & " and " & CStr(Rumen_kd_Pigment_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Rumen_kd_Pigment = value
        End Set
    End Property

    ''' <summary>
    ''' Starts the ID_ pair, validated the same way as every other property in this region.
    ''' </summary>
    Public Property ID_Glycerol() As Single
        Get
            ID_Glycerol = _ID_Glycerol
        End Get
        Set(value As Single)

            If value < ID_Glycerol_MIN Or value > ID_Glycerol_MAX Then
                ErrorMsg = "Invalid ID_Glycerol Value" & vbCrLf
                ErrorMsg = ErrorMsg & "ID_Glycerol must be between " & CStr(ID_Glycerol_MIN) & " and " & CStr(ID_Glycerol_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ID_Glycerol = value
        End Set
    End Property
    ''' <summary>
    ''' Guards _ID_Pigment with ID_Pigment_MIN and _MAX, both inclusive.
    ''' </summary>
    Public Property ID_Pigment() As Single
        Get
            ID_Pigment = _ID_Pigment
        End Get
        Set(value As Single)

            If value < ID_Pigment_MIN Or value > ID_Pigment_MAX Then
                ErrorMsg = "Invalid ID_Pigment Value" & vbCrLf
                ErrorMsg = ErrorMsg & "ID_Pigment must be between " & CStr(ID_Pigment_MIN) & " and " & CStr(ID_Pigment_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ID_Pigment = value
        End Set
    End Property


    ''' <summary>
    ''' Kb161_A and Kb161_B are each checked only against their own limits. No rule relating A to B
    ''' is applied here.
    ''' </summary>
    Public Property Kb161_A() As Single
        Get
            Kb161_A = _Kb161_A
        End Get
        Set(value As Single)

            If value < Kb161_A_MIN Or value > Kb161_A_MAX Then
                ErrorMsg = "Invalid Kb161_A Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Kb161_A must be between " & CStr(Kb161_A_MIN) & " and " & CStr(Kb161_A_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Kb161_A = value
        End Set
    End Property
    Public Property Kb161_B() As Single
        Get
            Kb161_B = _Kb161_B
        End Get
        Set(value As Single)

            ' A value of Kb161_B outside the limits throws and leaves _Kb161_B unchanged, exactly
            ' like every other setter in the region.
            If value < Kb161_B_MIN Or value > Kb161_B_MAX Then
                ErrorMsg = "Invalid Kb161_B Value" & vbCrLf
                ErrorMsg = ErrorMsg & "Kb161_B must be between " & CStr(Kb161_B_MIN) & " and " & CStr(Kb161_B_MAX) & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' This is the only line of the setter that writes the field, so _Kb161_B can change
            ' solely through an accepted set.
            _Kb161_B = value
        End Set
    End Property

#End Region
End Class
