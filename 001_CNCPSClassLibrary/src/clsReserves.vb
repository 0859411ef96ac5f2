''' <summary>
''' Holds one animal's six inputs (BCS9, EBW, Target_BCS9, DaysToReachTargetBCS, NP_to_MP,
''' AA_Tissue) and the reserve figures Evaluate derives from them. Outputs are not recomputed when
''' inputs change, so callers must run Evaluate again after a constructor, Update or any property
''' set.
''' </summary>
Public Class clsReserves
#Region " Private Member Variables "
    Private _BCS9 As Single                         'points
    Private _EBW As Single                          'kg
    Private _Target_BCS9 As Single                  'points
    Private _DaysToReachTargetBCS As Single         'days
    Private _NP_to_MP As Single                     'g/d
    ''' <summary>
    ''' Eleven elements, indexes 0 to 10. Every loop that copies caller data into it relies on that
    ''' size, and a longer input array throws.
    ''' </summary>
    Private _AA_Tissue As Single() = New Single(10) {}          'g/kg DM    (Amino acid composition of the empty body weight)
    Private _EB_Fat_Prop As Single                  'g/g DM
    Private _EB_Protein_Prop As Single              'g/g DM
    Private _EB_Fat As Single                       'kg
    Private _EB_Protein As Single                   'kg
    Private _EB_Energy As Single                    'mcal
    Private _EBW_at_BCS5 As Single                  'kg
    ''' <summary>
    ''' Four slots, but Evaluate fills only indexes 0 to 2 (the current score, plus one step and
    ''' plus two steps). Index 3 of every _BCS_Gain_ array keeps its initial zero.
    ''' </summary>
    Private _BCS_Gain_BCS9 As Single() = New Single(3) {}                  'points
    Private _BCS_Gain_BCS5 As Single() = New Single(3) {}                  'points
    Private _BCS_Gain_EBW As Single() = New Single(3) {}                  'kg
    Private _BCS_Gain_Fat_Prop As Single() = New Single(3) {}                  'g/g DM
    Private _BCS_Gain_Protein_Prop As Single() = New Single(3) {}                  'g/g DM
    Private _BCS_Gain_Fat As Single() = New Single(3) {}                  'kg
    Private _BCS_Gain_Protein As Single() = New Single(3) {}                  'kg
    Private _BCS_Gain_Energy As Single() = New Single(3) {}                  'Mcal total
    Private _BCS_Gain_EBW_Diff As Single() = New Single(3) {}                  'kg
    Private _BCS_Gain_Fat_Prop_Diff As Single() = New Single(3) {}                  'g/g DM
    Private _BCS_Gain_Protein_Prop_Diff As Single() = New Single(3) {}                  'g/g DM
    Private _BCS_Gain_Fat_Diff As Single() = New Single(3) {}                  'kg
    Private _BCS_Gain_Protein_Diff As Single() = New Single(3) {}                  'kg
    Private _BCS_Gain_Energy_Diff As Single() = New Single(3) {}                  'Mcal total
    ''' <summary>
    ''' Same layout as the gain arrays: indexes 0 to 2 hold the current score and one and two steps
    ''' down, and index 3 stays zero.
    ''' </summary>
    Private _BCS_Loss_BCS9 As Single() = New Single(3) {}   'points
    Private _BCS_Loss_BCS5 As Single() = New Single(3) {}  'points
    Private _BCS_Loss_EBW As Single() = New Single(3) {}   'kg
    Private _BCS_Loss_Fat_Prop As Single() = New Single(3) {}       'g/g DM
    Private _BCS_Loss_Protein_Prop As Single() = New Single(3) {}  'g/g DM
    Private _BCS_Loss_Fat As Single() = New Single(3) {}            'kg
    Private _BCS_Loss_Protein As Single() = New Single(3) {}       'kg
    Private _BCS_Loss_Energy As Single() = New Single(3) {}         'Mcal total
    Private _BCS_Loss_EBW_Diff As Single() = New Single(3) {}      'kg
    Private _BCS_Loss_Fat_Prop_Diff As Single() = New Single(3) {}  'g/g DM
    Private _BCS_Loss_Protein_Prop_Diff As Single() = New Single(3) {} 'g/g DM
    Private _BCS_Loss_Fat_Diff As Single() = New Single(3) {}       'kg
    Private _BCS_Loss_Protein_Diff As Single() = New Single(3) {}   'kg
    Private _BCS_Loss_Energy_Diff As Single() = New Single(3) {}    'Mcal total
    Private _BCS9_Diff As Single                            'points
    Private _Target_BCS9_Gain As Single                     'points
    Private _Target_BCS5_Gain As Single                     'points
    Private _Target_BCS_Gain_EBW As Single                  'kg
    Private _Target_BCS_Gain_Fat_Prop As Single             'g/g DM
    Private _Target_BCS_Gain_Protein_Prop As Single         'g/g DM
    Private _Target_BCS_Gain_Fat As Single                  'kg
    Private _Target_BCS_Gain_Protein As Single              'kg
    Private _Target_BCS_Gain_Energy As Single               'Mcal total
    Private _Target_BCS_Gain_EBW_Diff As Single             'kg
    Private _Target_BCS_Gain_Fat_Prop_Diff As Single        'g/g DM
    Private _Target_BCS_Gain_Protein_Prop_Diff As Single    'g/g DM
    Private _Target_BCS_Gain_Fat_Diff As Single             'kg
    Private _Target_BCS_Gain_Protein_Diff As Single         'kg
    Private _Target_BCS_Gain_Energy_Diff As Single          'Mcal total
    Private _Target_BCS_Gain_EBW_Diff_PerDay As Single      'kg/d
    Private _Target_BCS_Gain_Fat_Prop_Diff_PerDay As Single 'g/g DM
    Private _Target_BCS_Gain_Protein_Prop_Diff_PerDay As Single 'g/g DM
    Private _Target_BCS_Gain_Fat_Diff_PerDay As Single      'kg/d
    Private _Target_BCS_Gain_Protein_Diff_PerDay As Single  'kg/d
    Private _Target_BCS_Gain_Energy_Diff_PerDay As Single   'Mcal total/d
    Private _Target_BCS_Gain_MP_Diff_PerDay As Single        'g/d
    ''' <summary>
    ''' Uses the same positions as _AA_Tissue. Evaluate writes only the positions from AA.MET to
    ''' AA.TRP.
    ''' </summary>
    Private _Target_BCS_Gain_Abs_AA As Single() = New Single(10) {}         'g/d
    Private _Target_BCS9_Loss As Single                     'points
    Private _Target_BCS5_Loss As Single                     'points
    Private _Target_BCS_Loss_EBW As Single                  'kg
    Private _Target_BCS_Loss_Fat_Prop As Single             'g/g DM
    Private _Target_BCS_Loss_Protein_Prop As Single         'g/g DM
    Private _Target_BCS_Loss_Fat As Single                  'kg
    Private _Target_BCS_Loss_Protein As Single              'kg
    Private _Target_BCS_Loss_Energy As Single               'Mcal total
    Private _Target_BCS_Loss_EBW_Diff As Single             'kg
    Private _Target_BCS_Loss_Fat_Prop_Diff As Single        'g/g DM
    Private _Target_BCS_Loss_Protein_Prop_Diff As Single    'g/g DM
    Private _Target_BCS_Loss_Fat_Diff As Single             'kg
    Private _Target_BCS_Loss_Protein_Diff As Single         'kg
    Private _Target_BCS_Loss_Energy_Diff As Single          'Mcal total
    Private _Target_BCS_Loss_EBW_Diff_PerDay As Single      'kg/d
    Private _Target_BCS_Loss_Fat_Prop_Diff_PerDay As Single 'g/g DM
    Private _Target_BCS_Loss_Protein_Prop_Diff_PerDay As Single 'g/g DM
    Private _Target_BCS_Loss_Fat_Diff_PerDay As Single      'kg/d
    Private _Target_BCS_Loss_Protein_Diff_PerDay As Single  'kg/d
    Private _Target_BCS_Loss_Energy_Diff_PerDay As Single   'Mcal total/d
    Private _Target_BCS_Loss_MP_Diff_PerDay As Single       'g/d
    ''' <summary>
    ''' Same positions and span as _Target_BCS_Gain_Abs_AA.
    ''' </summary>
    Private _Target_BCS_Loss_Rel_AA As Single() = New Single(10) {} 'g/d

    '--- Private Variables ---
    Private BadInputs As String = ""
    ''' <summary>
    ''' An input is accepted when MIN &lt;= value &lt;= MAX. A value outside that range is not
    ''' stored: its text is appended to BadInputs as "name = value (Minimum Value = x), " and the
    ''' field keeps what it had. NaN fails both comparisons and is therefore stored.
    ''' </summary>
    Private BCS9_MIN As Single = 0.0F
    Private BCS9_MAX As Single = 10000000.0F
    Private EBW_MIN As Single = 0.0F
    Private EBW_MAX As Single = 10000000.0F
    Private Target_BCS9_MIN As Single = 0.0F
    Private Target_BCS9_MAX As Single = 10000000.0F
    Private DaysToReachTargetBCS_MIN As Single = 0.0F
    Private DaysToReachTargetBCS_MAX As Single = 10000000.0F
    Private NP_to_MP_MIN As Single = 0.0F
    Private NP_to_MP_MAX As Single = 10000000.0F
    Private AA_Tissue_MIN As Single = 0.0F
    Private AA_Tissue_MAX As Single = 10000000.0F

#End Region

#Region " Constructors "
    Public Sub New(ByVal BCS9 As Single, ByVal EBW As Single, ByVal Target_BCS9 As Single, ByVal DaysToReachTargetBCS As Single, _
                   ByVal NP_to_MP As Single, ByVal AA_Tissue As Single())
        ' The setters below append to BadInputs, so it starts empty and holds only this call's
        ' rejections.
        Me.BadInputs = ""
        ' Goes through the properties rather than the fields, so the range checks run and fill
        ' BadInputs.
        Me.BCS9 = BCS9
        Me.EBW = EBW
        Me.Target_BCS9 = Target_BCS9
        Me.DaysToReachTargetBCS = DaysToReachTargetBCS
        Me.NP_to_MP = NP_to_MP
        ' Copies as many elements as AA_Tissue holds. More than 11 throws
        ' IndexOutOfRangeException, and fewer leave the remaining entries at zero. Each element
        ' goes through the indexed AA_Tissue property, so it is range checked.
        For AA As Integer = 0 To AA_Tissue.Length - 1
            Me.AA_Tissue(AA) = AA_Tissue(AA)
        Next
        If Me.BadInputs <> "" Then
            Me.BadInputs = "Incorrect Reserves Inputs:  " & Me.BadInputs
            ' Drops the trailing ", " left by the last message and ends with a line break.
            ' Example: "Incorrect Reserves Inputs:  EBW = -1 (Minimum Value = 0)" followed by
            ' CrLf.
            Me.BadInputs = Left(Me.BadInputs, Me.BadInputs.Length - 2) & vbCrLf
            ' Any rejected input aborts construction, so an object is only created when every
            ' constructor input passed its range check.
            Throw New ApplicationException(Me.BadInputs)
        End If
    End Sub
    ''' <summary>
    ''' Copies only the six inputs, writing the fields directly. None of the computed outputs are
    ''' copied, so Evaluate must run on the copy before its outputs are read.
    ''' </summary>
    Public Sub New(ByVal ExistingReserves As clsReserves)
        Me.BadInputs = ""
        With ExistingReserves
            Me._BCS9 = .BCS9
            Me._EBW = .EBW
            Me._Target_BCS9 = .Target_BCS9
            Me._DaysToReachTargetBCS = .DaysToReachTargetBCS
            Me._NP_to_MP = .NP_to_MP
            ' The copy fills its own 11-element array from the field initializer, so later changes
            ' to ExistingReserves do not reach it.
            For AA As Integer = 0 To .AA_Tissue.Length - 1
                Me._AA_Tissue(AA) = .AA_Tissue(AA)
                Me._AA_Tissue(AA) = .AA_Tissue(AA)
            Next
        End With
        If Me.BadInputs <> "" Then
            Me.BadInputs = "Incorrect Reserves Inputs:  " & Me.BadInputs
            Me.BadInputs = Left(Me.BadInputs, Me.BadInputs.Length - 2) & vbCrLf
            Throw New ApplicationException(Me.BadInputs)
        End If
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Replaces all inputs in place by writing the fields directly, so the property range checks do
    ''' not run here. Outputs keep their old values until Evaluate is called.
    ''' </summary>
    Public Sub Update(ByVal BCS9 As Single, ByVal EBW As Single, ByVal Target_BCS9 As Single, ByVal DaysToReachTargetBCS As Single, _
                      ByVal NP_to_MP As Single, ByVal AA_Tissue As Single())
        Me.BadInputs = ""
        Me._BCS9 = BCS9
        Me._EBW = EBW
        Me._Target_BCS9 = Target_BCS9
        Me._DaysToReachTargetBCS = DaysToReachTargetBCS
        Me._NP_to_MP = NP_to_MP
        ' Copies AA_Tissue.Length elements. More than 11 makes Array.Copy throw ArgumentException,
        ' fewer leave the later entries as they were, and Nothing throws ArgumentNullException.
        Array.Copy(AA_Tissue, Me._AA_Tissue, AA_Tissue.Length)
        If Me.BadInputs <> "" Then
            Me.BadInputs = "Incorrect Reserves Inputs:  " & Me.BadInputs
            Me.BadInputs = Left(Me.BadInputs, Me.BadInputs.Length - 2) & vbCrLf
            Throw New ApplicationException(Me.BadInputs)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes every output from the stored inputs. It reads only the underscore fields and
    ''' never touches BadInputs, so it can run any number of times.
    ''' </summary>
    Public Sub Evaluate()
        '[These equations apply to mature array females, sheep.  Values for mcal are by comparison to Rao et al, 1985 for mature percentage values
        'for protein were computed as a percent of the EBW based on Merkal and Jensen, 1995.]
        'Empty Body Fat (EB_Fat_Prop)                           g/g DM
        Me._EB_Fat_Prop = 0.037683 * Me._BCS9
        'Empty Body Protein (EB_protein_Prop)                   g/g DM
        Me._EB_Protein_Prop = 0.200886 - (0.0066762 * Me._BCS9)
        'Empty Body Fat                                         kg
        Me._EB_Fat = Me._EBW * Me._EB_Fat_Prop
        'Empty Body Protein                                     kg
        Me._EB_Protein = Me._EBW * Me._EB_Protein_Prop
        'Empty Body Energy                                      Mcal total
        Me._EB_Energy = (9.4 * Me._EB_Fat) + (5.7 * Me._EB_Protein)
        'EBW at BCS5 (EBW_at_BCS5)                              kg
        Me._EBW_at_BCS5 = Me._EBW / (0.657167 + (Me._BCS9 * 0.068567))
        'Gain and Loss Body Condition Changes.  Repetitive for each step using (i).
        For i As Integer = 0 To 2
            'BCS Gain BCS9                                      points
            Me._BCS_Gain_BCS9(i) = Me._BCS9 + i
            'BCS Gain BCS5                                      points
            Me._BCS_Gain_BCS5(i) = ((Me._BCS_Gain_BCS9(i) - 1) / 2) + 1
            'BCS Gain EBW                                       kg
            Me._BCS_Gain_EBW(i) = Me._EBW_at_BCS5 * (0.657167 + (Me._BCS_Gain_BCS9(i) * 0.068567))
            'BCS Gain Empty Body Fat                            g/g DM
            Me._BCS_Gain_Fat_Prop(i) = 0.037683 * Me._BCS_Gain_BCS9(i)
            'BCS Gain Empty Body Protein                        g/g DM
            Me._BCS_Gain_Protein_Prop(i) = 0.200886 - (0.0066762 * Me._BCS_Gain_BCS9(i))
            'BCS Gain Empty Body Fat                            kg
            Me._BCS_Gain_Fat(i) = Me._BCS_Gain_EBW(i) * Me._BCS_Gain_Fat_Prop(i)
            'BCS Gain Empty Body Protein                        kg
            Me._BCS_Gain_Protein(i) = Me._BCS_Gain_EBW(i) * Me._BCS_Gain_Protein_Prop(i)
            'BCS Gain Empty Body Energy                         Mcal total
            Me._BCS_Gain_Energy(i) = 9.4 * Me._BCS_Gain_Fat(i)
            'BCS Gain EBW Difference                            kg
            Me._BCS_Gain_EBW_Diff(i) = Me._BCS_Gain_EBW(i) - Me._EBW_at_BCS5
            'BCS Gain Empty Body Fat Difference                 g/g DM
            Me._BCS_Gain_Fat_Prop_Diff(i) = Me._BCS_Gain_Fat_Prop(i) - Me._EB_Fat_Prop
            'BCS Gain empty body protein difference             g/g DM
            Me._BCS_Gain_Protein_Prop_Diff(i) = Me._BCS_Gain_Protein_Prop(i) - Me._EB_Protein_Prop
            'BCS Gain Empty Body Fat Difference                 kg
            Me._BCS_Gain_Fat_Diff(i) = Me._BCS_Gain_Fat(i) - Me._EB_Fat
            'BCS Gain Empty Body Protein Difference             kg
            Me._BCS_Gain_Protein_Diff(i) = Me._BCS_Gain_Protein(i) - Me._EB_Protein
            'BCS Gain Empty Body Energy Difference              Mcal total
            Me._BCS_Gain_Energy_Diff(i) = Me._BCS_Gain_Energy(i) - (9.4 * Me._EB_Fat)
            'BCS Loss BCS9                                      points
            Me._BCS_Loss_BCS9(i) = Me._BCS9 - i
            'BCS Loss BCS5                                         points
            Me._BCS_Loss_BCS5(i) = ((Me._BCS_Loss_BCS9(i) - 1) / 2) + 1
            'BCS Loss EBW                                       kg
            Me._BCS_Loss_EBW(i) = Me._EBW_at_BCS5 * (0.657167 + (Me._BCS_Loss_BCS9(i) * 0.068567))
            'BCS Loss Empty Body Fat                            g/g DM
            Me._BCS_Loss_Fat_Prop(i) = 0.037683 * Me._BCS_Loss_BCS9(i)
            'BCS Loss Empty Body Protein                        g/g DM
            Me._BCS_Loss_Protein_Prop(i) = 0.200886 - (0.0066762 * Me._BCS_Loss_BCS9(i))
            'BCS Loss Empty Body Fat                            kg
            Me._BCS_Loss_Fat(i) = Me._BCS_Loss_EBW(i) * Me._BCS_Loss_Fat_Prop(i)
            'BCS Loss Empty Body Protein                        kg
            Me._BCS_Loss_Protein(i) = Me._BCS_Loss_EBW(i) * Me._BCS_Loss_Protein_Prop(i)
            'BCS Loss Empty Body Energy                         Mcal total
            Me._BCS_Loss_Energy(i) = 9.4 * Me._BCS_Loss_Fat(i)
            'BCS Loss EBW Difference                            kg
            Me._BCS_Loss_EBW_Diff(i) = Me._EBW_at_BCS5 - Me._BCS_Loss_EBW(i)
            'BCS Loss Empty Body Fat Difference                 g/g DM
            Me._BCS_Loss_Fat_Prop_Diff(i) = Me._EB_Fat_Prop - Me._BCS_Loss_Fat_Prop(i)
            'BCS Loss empty body protein difference             g/g DM
            Me._BCS_Loss_Protein_Prop_Diff(i) = Me._EB_Protein_Prop - Me._BCS_Loss_Protein_Prop(i)
            'BCS Loss Empty Body Fat Difference                 kg
            Me._BCS_Loss_Fat_Diff(i) = Me._EB_Fat - Me._BCS_Loss_Fat(i)
            'BCS Loss Empty Body Protein Difference             kg
            Me._BCS_Loss_Protein_Diff(i) = Me._EB_Protein - Me._BCS_Loss_Protein(i)
            'BCS Loss Empty Body Energy Difference              Mcal total
            Me._BCS_Loss_Energy_Diff(i) = (9.4 * Me._EB_Fat) - Me._BCS_Loss_Energy(i)
        Next i
        'BCS9 Difference                                        points
        Me._BCS9_Diff = Me._Target_BCS9 - Me._BCS9
        'Target BCS9 Gain points                                points
        Me._Target_BCS9_Gain = Me._BCS9 + Math.Abs(Me._BCS9_Diff)
        'Target BCS5 Gain points                                points
        Me._Target_BCS5_Gain = ((Me._Target_BCS9_Gain - 1) / 2) + 1
        'Target BCS Gain EBW                                    kg
        Me._Target_BCS_Gain_EBW = Me._EBW_at_BCS5 * (0.657167 + (Me._Target_BCS9_Gain * 0.068567))
        'Target BCS Gain Empty Body Fat                         g/g DM
        Me._Target_BCS_Gain_Fat_Prop = 0.037683 * Me._Target_BCS9_Gain
        'Target BCS Gain Empty Body Protein                     g/g DM
        Me._Target_BCS_Gain_Protein_Prop = 0.200886 - (0.0066762 * Me._Target_BCS9_Gain)
        'Target BCS Gain Empty Body Fat                         kg
        Me._Target_BCS_Gain_Fat = Me._Target_BCS_Gain_EBW * Me._Target_BCS_Gain_Fat_Prop
        'Target BCS Gain Empty Body Protein                     kg
        Me._Target_BCS_Gain_Protein = Me._Target_BCS_Gain_EBW * Me._Target_BCS_Gain_Protein_Prop
        'Target BCS Gain Empty Body Energy                      Mcal total
        Me._Target_BCS_Gain_Energy = 9.4 * Me._Target_BCS_Gain_Fat
        'Target BCS Gain EBW Difference                         kg
        Me._Target_BCS_Gain_EBW_Diff = Me._Target_BCS_Gain_EBW - Me._EBW_at_BCS5
        'Target BCS Gain Empty Body Fat Difference              g/g DM
        Me._Target_BCS_Gain_Fat_Prop_Diff = Me._Target_BCS_Gain_Fat_Prop - Me._EB_Fat_Prop
        'Target BCS Gain empty body protein difference          g/g DM
        Me._Target_BCS_Gain_Protein_Prop_Diff = Me._Target_BCS_Gain_Protein_Prop - Me._EB_Protein_Prop
        'Target BCS Gain Empty Body Fat Difference              kg
        Me._Target_BCS_Gain_Fat_Diff = Me._Target_BCS_Gain_Fat - Me._EB_Fat
        'Target BCS Gain Empty Body Protein Difference          kg
        Me._Target_BCS_Gain_Protein_Diff = Me._Target_BCS_Gain_Protein - Me._EB_Protein
        'Target BCS Gain Empty Body Energy Change               Mcal total
        Me._Target_BCS_Gain_Energy_Diff = Me._Target_BCS_Gain_Energy - (9.4 * Me._EB_Fat)
        ' Both a gain and a loss target are computed on every call, whatever the direction.
        ' Target_BCS9_Gain = BCS9 + |Target_BCS9 − BCS9| and Target_BCS9_Loss = BCS9 −
        ' |Target_BCS9 − BCS9|. For BCS9 5 and target 4, the gain row describes score 6 and the
        ' loss row score 4; only the side matching Target_BCS9 feeds a non-zero MP figure.
        If Me._DaysToReachTargetBCS > 0 Then
            'Target BCS Gain EBW Difference per day                 kg/d
            Me._Target_BCS_Gain_EBW_Diff_PerDay = Me._Target_BCS_Gain_EBW_Diff / Me._DaysToReachTargetBCS
            'Target BCS Gain empty body fat difference per day      g/g DM
            Me._Target_BCS_Gain_Fat_Prop_Diff_PerDay = Me._Target_BCS_Gain_Fat_Prop_Diff / Me._DaysToReachTargetBCS
            'Target BCS Gain empty body protein difference per day  g/g DM
            Me._Target_BCS_Gain_Protein_Prop_Diff_PerDay = Me._Target_BCS_Gain_Protein_Prop_Diff / Me._DaysToReachTargetBCS
            'Target BCS Gain empty body fat difference per day      kg/d
            Me._Target_BCS_Gain_Fat_Diff_PerDay = Me._Target_BCS_Gain_Fat_Diff / Me._DaysToReachTargetBCS
            'Target BCS Gain empty body protein difference per day  kg/d
            Me._Target_BCS_Gain_Protein_Diff_PerDay = Me._Target_BCS_Gain_Protein_Diff / Me._DaysToReachTargetBCS
            'Target BCS Gain empty body energy difference per day   Mcal total/d
            Me._Target_BCS_Gain_Energy_Diff_PerDay = Me._Target_BCS_Gain_Energy_Diff / Me._DaysToReachTargetBCS
        Else
            Me._Target_BCS_Gain_EBW_Diff_PerDay = 0.0F
            Me._Target_BCS_Gain_Fat_Prop_Diff_PerDay = 0.0F
            Me._Target_BCS_Gain_Protein_Prop_Diff_PerDay = 0.0F
            Me._Target_BCS_Gain_Fat_Diff_PerDay = 0.0F
            Me._Target_BCS_Gain_Protein_Diff_PerDay = 0.0F
            Me._Target_BCS_Gain_Energy_Diff_PerDay = 0.0F
        End If
        'Target BCS Gain Metabolizable Protein difference per day   g/d
        If Me._Target_BCS9 > Me._BCS9 Then
            ' An NP_to_MP of zero gives zero MP instead of a division by zero.
            If Me._NP_to_MP > 0 Then
                ' Protein in kg/d times 1000 gives g/d, which is then divided by NP_to_MP.
                ' Example: BCS9 5 to 6 over 100 days with EBW 500 gives a protein difference of ≈
                ' 2.18 kg, so 0.0218 kg/d or 21.8 g/d; NP_to_MP 0.5 turns that into ≈ 43.5 g/d.
                Me._Target_BCS_Gain_MP_Diff_PerDay = Me._Target_BCS_Gain_Protein_Diff_PerDay * 1000 / Me._NP_to_MP
            Else
                Me._Target_BCS_Gain_MP_Diff_PerDay = 0.0F
            End If
        Else
            ' With the target at or below the current score there is no gain MP, so the amino acid
            ' gain figures below are all zero.
            Me._Target_BCS_Gain_MP_Diff_PerDay = 0.0F
        End If
        'Target BCS Gain Metabolizable amino acid difference per day    g/d
        For AA As AA = AA.MET To AA.TRP
            ' Each amino acid figure is its AA_Tissue entry times the MP per day, so it is zero
            ' whenever that MP is zero. The bounds AA.MET and AA.TRP index the 11-element arrays
            ' directly, so every value between them must lie within 0 to 10; positions outside
            ' that span are never written.
            Me._Target_BCS_Gain_Abs_AA(AA) = Me._AA_Tissue(AA) * Me._Target_BCS_Gain_MP_Diff_PerDay
        Next
        'Target BCS Loss BCS9                                   points
        Me._Target_BCS9_Loss = Me._BCS9 - Math.Abs(Me._BCS9_Diff)
        'Target BCS Loss BCS5                                   points
        Me._Target_BCS5_Loss = ((Me._Target_BCS9_Loss - 1) / 2) + 1
        'Target BCS Loss EBW                                    kg
        Me._Target_BCS_Loss_EBW = Me._EBW_at_BCS5 * (0.657167 + (Me._Target_BCS9_Loss * 0.068567))
        'Target BCS Loss Empty Body Fat                         g/g DM
        Me._Target_BCS_Loss_Fat_Prop = 0.037683 * Me._Target_BCS9_Loss
        'Target BCS Loss Empty Body Protein                     g/g DM
        Me._Target_BCS_Loss_Protein_Prop = 0.200886 - (0.0066762 * Me._Target_BCS9_Loss)
        'Target BCS Loss Empty Body Fat                         kg
        Me._Target_BCS_Loss_Fat = Me._Target_BCS_Loss_EBW * Me._Target_BCS_Loss_Fat_Prop
        'Target BCS Loss Empty Body Protein                     kg
        Me._Target_BCS_Loss_Protein = Me._Target_BCS_Loss_EBW * Me._Target_BCS_Loss_Protein_Prop
        'Target BCS Loss Empty Body Energy                      Mcal total
        Me._Target_BCS_Loss_Energy = 9.4 * Me._Target_BCS_Loss_Fat
        'Target BCS Loss EBW Difference                         kg
        Me._Target_BCS_Loss_EBW_Diff = Me._EBW_at_BCS5 - Me._Target_BCS_Loss_EBW
        'Target BCS Loss Empty Body Fat Difference              g/g DM
        Me._Target_BCS_Loss_Fat_Prop_Diff = Me._EB_Fat_Prop - Me._Target_BCS_Loss_Fat_Prop
        'Target BCS Loss empty body protein difference          g/g DM
        Me._Target_BCS_Loss_Protein_Prop_Diff = Me._EB_Protein_Prop - Me._Target_BCS_Loss_Protein_Prop
        'Target BCS Loss Empty Body Fat Difference              kg
        Me._Target_BCS_Loss_Fat_Diff = Me._EB_Fat - Me._Target_BCS_Loss_Fat
        'Target BCS Loss Empty Body Protein Difference         kg
        Me._Target_BCS_Loss_Protein_Diff = Me._EB_Protein - Me._Target_BCS_Loss_Protein
        'Target BCS Loss Empty Body Energy Difference           Mcal total
        Me._Target_BCS_Loss_Energy_Diff = (9.4 * Me._EB_Fat) - Me._Target_BCS_Loss_Energy
        ' The target loss block above mirrors the gain block, with differences taken as current
        ' minus target, so a real drop gives positive fat differences. The same day guard applies
        ' as on the gain side.
        If Me._DaysToReachTargetBCS > 0 Then
            'Target BCS Loss EBW Difference per day                 kg/d
            Me._Target_BCS_Loss_EBW_Diff_PerDay = Me._Target_BCS_Loss_EBW_Diff / Me._DaysToReachTargetBCS
            'Target BCS Loss empty body fat difference per day      g/g DM
            Me._Target_BCS_Loss_Fat_Prop_Diff_PerDay = Me._Target_BCS_Loss_Fat_Prop_Diff / Me._DaysToReachTargetBCS
            'Target BCS Loss empty body protein difference per day  g/g DM
            Me._Target_BCS_Loss_Protein_Prop_Diff_PerDay = Me._Target_BCS_Loss_Protein_Prop_Diff / Me._DaysToReachTargetBCS
            'Target BCS Loss empty body fat difference per day      kg/d
            Me._Target_BCS_Loss_Fat_Diff_PerDay = Me._Target_BCS_Loss_Fat_Diff / Me._DaysToReachTargetBCS
            'Target BCS Loss empty body protein difference per day  kg/d
            Me._Target_BCS_Loss_Protein_Diff_PerDay = Me._Target_BCS_Loss_Protein_Diff / Me._DaysToReachTargetBCS
            'Target BCS Loss empty body energy difference per day   Mcal total/d
            Me._Target_BCS_Loss_Energy_Diff_PerDay = Me._Target_BCS_Loss_Energy_Diff / Me._DaysToReachTargetBCS
        Else
            Me._Target_BCS_Loss_EBW_Diff_PerDay = 0.0F
            Me._Target_BCS_Loss_Fat_Prop_Diff_PerDay = 0.0F
            Me._Target_BCS_Loss_Protein_Prop_Diff_PerDay = 0.0
            Me._Target_BCS_Loss_Fat_Diff_PerDay = 0.0F
            Me._Target_BCS_Loss_Protein_Diff_PerDay = 0.0
            Me._Target_BCS_Loss_Energy_Diff_PerDay = 0.0F
        End If
        'Target BCS Loss Metabolizable Protein difference per day g/d
        If Me._Target_BCS9 < Me._BCS9 Then
            If Me._NP_to_MP > 0 Then
                ' Math.Abs keeps the released MP non-negative whichever way the protein difference
                ' falls. Protein proportion rises as the score drops while EBW falls, so the two
                ' effects partly cancel. Example: BCS9 5 to 4 over 100 days with EBW 500 gives
                ' protein ≈ 81.12 kg and a difference of ≈ 2.63 kg, so 26.3 g/d, or ≈ 52.7 g/d at
                ' NP_to_MP 0.5.
                Me._Target_BCS_Loss_MP_Diff_PerDay = Math.Abs(Me._Target_BCS_Loss_Protein_Diff_PerDay * 1000 / Me._NP_to_MP)
            Else
                Me._Target_BCS_Loss_MP_Diff_PerDay = 0.0F
            End If
        Else
            ' With the target at or above the current score there is no release, so the amino acid
            ' release figures below are zero.
            Me._Target_BCS_Loss_MP_Diff_PerDay = 0.0F
        End If
        'Target BCS Loss Metabolizable amino acid difference per day g/d
        For AA As AA = AA.MET To AA.TRP
            ' As on the gain side, zero MP gives zero for every amino acid in the span.
            Me._Target_BCS_Loss_Rel_AA(AA) = Me._AA_Tissue(AA) * Me._Target_BCS_Loss_MP_Diff_PerDay
        Next
    End Sub
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' All input setters share this pattern: a value outside MIN..MAX is recorded in BadInputs and
    ''' not stored. Only the constructors turn BadInputs into an exception. A rejected set made
    ''' later is just recorded until the next constructor or Update clears the text.
    ''' </summary>
    Public Property BCS9() As Single
        'points
        Get
            Return Me._BCS9
        End Get
        Set(ByVal BCS9 As Single)
            If BCS9 < Me.BCS9_MIN Then
                Me.BadInputs &= "BCS9 = " & BCS9 & " (Minimum Value = " & Me.BCS9_MIN & "), "
            ElseIf BCS9 > Me.BCS9_MAX Then
                Me.BadInputs &= "BCS9 = " & BCS9 & " (Maximum Value = " & Me.BCS9_MAX & "), "
            Else
                Me._BCS9 = BCS9
            End If
        End Set
    End Property
    Public Property EBW() As Single
        'kg
        Get
            Return Me._EBW
        End Get
        Set(ByVal EBW As Single)
            If EBW < Me.EBW_MIN Then
                Me.BadInputs &= "EBW = " & EBW & " (Minimum Value = " & Me.EBW_MIN & "), "
            ElseIf EBW > Me.EBW_MAX Then
                Me.BadInputs &= "EBW = " & EBW & " (Maximum Value = " & Me.EBW_MAX & "), "
            Else
                Me._EBW = EBW
            End If
        End Set
    End Property
    Public Property Target_BCS9() As Single
        'points
        Get
            Return Me._Target_BCS9
        End Get
        Set(ByVal Target_BCS9 As Single)
            If Target_BCS9 < Me.Target_BCS9_MIN Then
                Me.BadInputs &= "Target_BCS9 = " & Target_BCS9 & " (Minimum Value = " & Me.Target_BCS9_MIN & "), "
            ElseIf Target_BCS9 > Me.Target_BCS9_MAX Then
                Me.BadInputs &= "Target_BCS9 = " & Target_BCS9 & " (Maximum Value = " & Me.Target_BCS9_MAX & "), "
            Else
                Me._Target_BCS9 = Target_BCS9
            End If
        End Set
    End Property
    Public Property DaysToReachTargetBCS() As Single
        'days
        Get
            Return Me._DaysToReachTargetBCS
        End Get
        Set(ByVal DaysToReachTargetBCS As Single)
            If DaysToReachTargetBCS < Me.DaysToReachTargetBCS_MIN Then
                Me.BadInputs &= "DaysToReachTargetBCS = " & DaysToReachTargetBCS & " (Minimum Value = " & Me.DaysToReachTargetBCS_MIN & "), "
            ElseIf DaysToReachTargetBCS > Me.DaysToReachTargetBCS_MAX Then
                Me.BadInputs &= "DaysToReachTargetBCS = " & DaysToReachTargetBCS & " (Maximum Value = " & Me.DaysToReachTargetBCS_MAX & "), "
            Else
                Me._DaysToReachTargetBCS = DaysToReachTargetBCS
            End If
        End Set
    End Property
    Public Property NP_to_MP() As Single
        'g/d
        Get
            Return Me._NP_to_MP
        End Get
        Set(ByVal NP_to_MP As Single)
            If NP_to_MP < Me.NP_to_MP_MIN Then
                Me.BadInputs &= "NP_to_MP = " & NP_to_MP & " (Minimum Value = " & Me.NP_to_MP_MIN & "), "
            ElseIf NP_to_MP > Me.NP_to_MP_MAX Then
                Me.BadInputs &= "NP_to_MP = " & NP_to_MP & " (Maximum Value = " & Me.NP_to_MP_MAX & "), "
            Else
                Me._NP_to_MP = NP_to_MP
            End If
        End Set
    End Property
    ''' <summary>
    ''' Get returns the internal 11-element array itself, not a copy. Writes into it change this
    ''' object's inputs without the range check.
    ''' </summary>
    Public Property AA_Tissue() As Array
        'g/kg DM    (Amino acid composition of the empty body weight)
        Get
            Return Me._AA_Tissue
        End Get
        Set(ByVal AA_Tissue As Array)
            ' Accepts at most 11 elements; a longer array throws IndexOutOfRangeException once
            ' past index 10. A bad element is recorded and its slot keeps its old value, while the
            ' other elements are still copied.
            For AA As Integer = 0 To AA_Tissue.Length - 1
                ' Indexing a value typed as Array relies on late binding, so this needs Option
                ' Strict Off.
                Select Case AA_Tissue(AA)
                    Case Is < Me.AA_Tissue_MIN
                        Me.BadInputs &= "AA_Tissue(" & AA & ") = " & AA_Tissue(AA) & " (Minimum Value = " & Me.AA_Tissue_MIN & "), "
                    Case Is > Me.AA_Tissue_MAX
                        Me.BadInputs &= "AA_Tissue(" & AA & ") = " & AA_Tissue(AA) & " (Maximum Value = " & Me.AA_Tissue_MAX & "), "
                    Case Else
                        Me._AA_Tissue(AA) = AA_Tissue(AA)
                End Select
            Next
        End Set
    End Property
    ''' <summary>
    ''' AA must be 0 to 10; any other index throws IndexOutOfRangeException on get or set.
    ''' </summary>
    Public Property AA_Tissue(ByVal AA As Integer) As Single
        'g/kg DM    (Amino acid composition of the empty body weight)
        Get
            Return Me._AA_Tissue(AA)
        End Get
        Set(ByVal AA_Tissue As Single)
            Select Case AA_Tissue
                Case Is < Me.AA_Tissue_MIN
                    Me.BadInputs &= "AA_Tissue(" & AA & ") = " & AA_Tissue & " (Minimum Value = " & Me.AA_Tissue_MIN & "), "
                Case Is > Me.AA_Tissue_MAX
                    Me.BadInputs &= "AA_Tissue(" & AA & ") = " & AA_Tissue & " (Maximum Value = " & Me.AA_Tissue_MAX & "), "
                Case Else
                    Me._AA_Tissue(AA) = AA_Tissue
            End Select
        End Set
    End Property
    Public ReadOnly Property EB_Fat_Prop() As Single
        'g/g DM
        Get
            Return Me._EB_Fat_Prop
        End Get
    End Property
    Public ReadOnly Property EB_Protein_Prop() As Single
        'g/g DM
        Get
            Return Me._EB_Protein_Prop
        End Get
    End Property
    Public ReadOnly Property EB_Fat() As Single
        'kg
        Get
            Return Me._EB_Fat
        End Get
    End Property
    Public ReadOnly Property EB_Protein() As Single
        'kg
        Get
            Return Me._EB_Protein
        End Get
    End Property
    Public ReadOnly Property EB_Energy() As Single
        'mcal
        Get
            Return Me._EB_Energy
        End Get
    End Property
    Public ReadOnly Property EBW_at_BCS5() As Single
        'kg
        Get
            Return Me._EBW_at_BCS5
        End Get
    End Property
    ''' <summary>
    ''' X may be 0 to 3. Index 3 always reads zero, and every value reflects the last Evaluate call.
    ''' </summary>
    Public ReadOnly Property BCS_Gain_BCS9(ByVal X As Integer) As Single
        'points
        Get
            Return Me._BCS_Gain_BCS9(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_BCS5(ByVal X As Integer) As Single
        'points
        Get
            Return Me._BCS_Gain_BCS5(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_EBW(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Gain_EBW(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Fat_Prop(ByVal X As Integer) As Single
        'g/g DM
        Get
            Return Me._BCS_Gain_Fat_Prop(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Protein_Prop(ByVal X As Integer) As Single
        'g/g DM
        Get
            Return Me._BCS_Gain_Protein_Prop(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Fat(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Gain_Fat(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Protein(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Gain_Protein(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Energy(ByVal X As Integer) As Single
        'mcal total
        Get
            Return Me._BCS_Gain_Energy(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_EBW_Diff(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Gain_EBW_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Fat_Prop_Diff(ByVal X As Integer) As Single
        'g/g DM
        Get
            Return Me._BCS_Gain_Fat_Prop_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Protein_Prop_Diff(ByVal X As Integer) As Single
        'g/g DM
        Get
            Return Me._BCS_Gain_Protein_Prop_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Fat_Diff(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Gain_Fat_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Protein_Diff(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Gain_Protein_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Energy_Diff(ByVal X As Integer) As Single
        'mcal total
        Get
            Return Me._BCS_Gain_Energy_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_BCS9(ByVal X As Integer) As Single
        'points
        Get
            Return Me._BCS_Loss_BCS9(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_BCS5(ByVal X As Integer) As Single
        'points
        Get
            Return Me._BCS_Loss_BCS5(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_EBW(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Loss_EBW(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Fat_Prop(ByVal X As Integer) As Single
        'g/g DM
        Get
            Return Me._BCS_Loss_Fat_Prop(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Protein_Prop(ByVal X As Integer) As Single
        'g/g DM
        Get
            Return Me._BCS_Loss_Protein_Prop(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Fat(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Loss_Fat(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Protein(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Loss_Protein(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Energy(ByVal X As Integer) As Single
        'mcal total
        Get
            Return Me._BCS_Loss_Energy(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_EBW_Diff(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Loss_EBW_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Fat_Prop_Diff(ByVal X As Integer) As Single
        'g/g DM
        Get
            Return Me._BCS_Loss_Fat_Prop_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Protein_Prop_Diff(ByVal X As Integer) As Single
        'g/g DM
        Get
            Return Me._BCS_Loss_Protein_Prop_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Fat_Diff(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Loss_Fat_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Protein_Diff(ByVal X As Integer) As Single
        'kg
        Get
            Return Me._BCS_Loss_Protein_Diff(X)
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Energy_Diff(ByVal X As Integer) As Single
        'mcal total
        Get
            Return Me._BCS_Loss_Energy_Diff(X)
        End Get
    End Property
    ''' <summary>
    ''' These return the live internal arrays. Evaluate rewrites indexes 0 to 2 in place, so a
    ''' reference held by a caller shows the newest results, and a caller's write to those indexes
    ''' is overwritten on the next Evaluate.
    ''' </summary>
    Public ReadOnly Property BCS_Gain_BCS9() As Array
        'points
        Get
            Return Me._BCS_Gain_BCS9
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_BCS5() As Array
        'points
        Get
            Return Me._BCS_Gain_BCS5
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_EBW() As Array
        'kg
        Get
            Return Me._BCS_Gain_EBW
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Fat_Prop() As Array
        'g/g DM
        Get
            Return Me._BCS_Gain_Fat_Prop
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Protein_Prop() As Array
        'g/g DM
        Get
            Return Me._BCS_Gain_Protein_Prop
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Fat() As Array
        'kg
        Get
            Return Me._BCS_Gain_Fat
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Protein() As Array
        'kg
        Get
            Return Me._BCS_Gain_Protein
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Energy() As Array
        'mcal total
        Get
            Return Me._BCS_Gain_Energy
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_EBW_Diff() As Array
        'kg
        Get
            Return Me._BCS_Gain_EBW_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Fat_Prop_Diff() As Array
        'g/g DM
        Get
            Return Me._BCS_Gain_Fat_Prop_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Protein_Prop_Diff() As Array
        'g/g DM
        Get
            Return Me._BCS_Gain_Protein_Prop_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Fat_Diff() As Array
        'kg
        Get
            Return Me._BCS_Gain_Fat_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Protein_Diff() As Array
        'kg
        Get
            Return Me._BCS_Gain_Protein_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Gain_Energy_Diff() As Array
        'mcal total
        Get
            Return Me._BCS_Gain_Energy_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_BCS9() As Array
        'points
        Get
            Return Me._BCS_Loss_BCS9
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_BCS5() As Array
        'points
        Get
            Return Me._BCS_Loss_BCS5
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_EBW() As Array
        'kg
        Get
            Return Me._BCS_Loss_EBW
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Fat_Prop() As Array
        'g/g DM
        Get
            Return Me._BCS_Loss_Fat_Prop
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Protein_Prop() As Array
        'g/g DM
        Get
            Return Me._BCS_Loss_Protein_Prop
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Fat() As Array
        'kg
        Get
            Return Me._BCS_Loss_Fat
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Protein() As Array
        'kg
        Get
            Return Me._BCS_Loss_Protein
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Energy() As Array
        'mcal total
        Get
            Return Me._BCS_Loss_Energy
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_EBW_Diff() As Array
        'kg
        Get
            Return Me._BCS_Loss_EBW_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Fat_Prop_Diff() As Array
        'g/g DM
        Get
            Return Me._BCS_Loss_Fat_Prop_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Protein_Prop_Diff() As Array
        'g/g DM
        Get
            Return Me._BCS_Loss_Protein_Prop_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Fat_Diff() As Array
        'kg
        Get
            Return Me._BCS_Loss_Fat_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Protein_Diff() As Array
        'kg
        Get
            Return Me._BCS_Loss_Protein_Diff
        End Get
    End Property
    Public ReadOnly Property BCS_Loss_Energy_Diff() As Array
        'mcal total
        Get
            Return Me._BCS_Loss_Energy_Diff
        End Get
    End Property
    ''' <summary>
    ''' Signed: negative when the target is below the current score. The gain and loss targets use
    ''' its absolute value.
    ''' </summary>
    Public ReadOnly Property BCS9_Diff() As Single
        'points
        Get
            Return Me._BCS9_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS9_Gain() As Single
        'points
        Get
            Return Me._Target_BCS9_Gain
        End Get
    End Property
    Public ReadOnly Property Target_BCS5_Gain() As Single
        'points
        Get
            Return Me._Target_BCS5_Gain
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_EBW() As Single
        'kg
        Get
            Return Me._Target_BCS_Gain_EBW
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Fat_Prop() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Gain_Fat_Prop
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Protein_Prop() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Gain_Protein_Prop
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Fat() As Single
        'kg
        Get
            Return Me._Target_BCS_Gain_Fat
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Protein() As Single
        'kg
        Get
            Return Me._Target_BCS_Gain_Protein
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Energy() As Single
        'mcal total
        Get
            Return Me._Target_BCS_Gain_Energy
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_EBW_Diff() As Single
        'kg
        Get
            Return Me._Target_BCS_Gain_EBW_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Fat_Prop_Diff() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Gain_Fat_Prop_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Protein_Prop_Diff() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Gain_Protein_Prop_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Fat_Diff() As Single
        'kg
        Get
            Return Me._Target_BCS_Gain_Fat_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Protein_Diff() As Single
        'kg
        Get
            Return Me._Target_BCS_Gain_Protein_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Energy_Diff() As Single
        'mcal total
        Get
            Return Me._Target_BCS_Gain_Energy_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_EBW_Diff_PerDay() As Single
        'kg/d
        Get
            Return Me._Target_BCS_Gain_EBW_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Fat_Prop_Diff_PerDay() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Gain_Fat_Prop_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Protein_Prop_Diff_PerDay() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Gain_Protein_Prop_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Fat_Diff_PerDay() As Single
        'kg/d
        Get
            Return Me._Target_BCS_Gain_Fat_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Protein_Diff_PerDay() As Single
        'kg/d
        Get
            Return Me._Target_BCS_Gain_Protein_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Energy_Diff_PerDay() As Single
        'mcal total/d
        Get
            Return Me._Target_BCS_Gain_Energy_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_MP_Diff_PerDay() As Single
        'g/d
        Get
            Return Me._Target_BCS_Gain_MP_Diff_PerDay
        End Get
    End Property
    ''' <summary>
    ''' X may be 0 to 10. Only positions in the AA.MET to AA.TRP span are ever written by Evaluate.
    ''' </summary>
    Public ReadOnly Property Target_BCS_Gain_Abs_AA(ByVal X As Integer) As Single
        'g/d
        Get
            Return Me._Target_BCS_Gain_Abs_AA(X)
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Gain_Abs_AA() As Array
        'g/d
        Get
            Return Me._Target_BCS_Gain_Abs_AA
        End Get
    End Property
    Public ReadOnly Property Target_BCS9_Loss() As Single
        'points
        Get
            Return Me._Target_BCS9_Loss
        End Get
    End Property
    Public ReadOnly Property Target_BCS5_Loss() As Single
        'points
        Get
            Return Me._Target_BCS5_Loss
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_EBW() As Single
        'kg
        Get
            Return Me._Target_BCS_Loss_EBW
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Fat_Prop() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Loss_Fat_Prop
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Protein_Prop() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Loss_Protein_Prop
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Fat() As Single
        'kg
        Get
            Return Me._Target_BCS_Loss_Fat
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Protein() As Single
        'kg
        Get
            Return Me._Target_BCS_Loss_Protein
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Energy() As Single
        'mcal total
        Get
            Return Me._Target_BCS_Loss_Energy
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_EBW_Diff() As Single
        'kg
        Get
            Return Me._Target_BCS_Loss_EBW_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Fat_Prop_Diff() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Loss_Fat_Prop_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Protein_Prop_Diff() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Loss_Protein_Prop_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Fat_Diff() As Single
        'kg
        Get
            Return Me._Target_BCS_Loss_Fat_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Protein_Diff() As Single
        'kg
        Get
            Return Me._Target_BCS_Loss_Protein_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Energy_Diff() As Single
        'mcal total
        Get
            Return Me._Target_BCS_Loss_Energy_Diff
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_EBW_Diff_PerDay() As Single
        'kg/d
        Get
            Return Me._Target_BCS_Loss_EBW_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Fat_Prop_Diff_PerDay() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Loss_Fat_Prop_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Protein_Prop_Diff_PerDay() As Single
        'g/g DM
        Get
            Return Me._Target_BCS_Loss_Protein_Prop_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Fat_Diff_PerDay() As Single
        'kg/d
        Get
            Return Me._Target_BCS_Loss_Fat_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Protein_Diff_PerDay() As Single
        'kg/d
        Get
            Return Me._Target_BCS_Loss_Protein_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Energy_Diff_PerDay() As Single
        'mcal total/d
        Get
            Return Me._Target_BCS_Loss_Energy_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_MP_Diff_PerDay() As Single
        'g/d
        Get
            Return Me._Target_BCS_Loss_MP_Diff_PerDay
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Rel_AA(ByVal X As Integer) As Single
        'g/d
        Get
            Return Me._Target_BCS_Loss_Rel_AA(X)
        End Get
    End Property
    Public ReadOnly Property Target_BCS_Loss_Rel_AA() As Array
        'g/d
        Get
            Return Me._Target_BCS_Loss_Rel_AA
        End Get
    End Property
#End Region

End Class
