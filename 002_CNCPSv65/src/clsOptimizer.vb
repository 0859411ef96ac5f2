Imports System.Math

Imports CNCPS_Class_Library
Imports CNCPS_Class_Library.clsMathFuncs
Imports CenterSpace.NMath.Core
Imports CenterSpace.NMath.Analysis
Imports C1.Win.C1Report

Imports FarPoint.Win.Spread


Partial Public Class clsOptimizer
#Region "Events and Properties"
    ''' <summary>
    ''' Holds the inputs and results of a least-cost ration optimization for one clsCattle, and
    ''' prints them as a text report. Both constructors store their own clsCattle built from the
    ''' caller's, evaluate it, and record the animal's current recipe, ration and dry matter fed.
    ''' The first constructor builds default nutrient and feed constraints. The second carries
    ''' nutrient limits, feed settings and past results over from an earlier optimizer, rebasing
    ''' each nutrient constraint on this animal's requirements and ordering feed constraints to
    ''' match the new feed list. ToString reads the constraint lists and the matrix arrays, so those
    ''' must be filled before it is called.
    ''' </summary>
    Public Event Update As UpdateEventHandler
    Public Event ReadyToOptimize As ReadyToOptimizeEventHandler
    Public Event Progress As ProgressEventHandler

    ''' <summary>
    ''' Each nutrient row shows an X between the brackets when the constraint is selected, and
    ''' numbers use "##0.000" padded to a fixed width so the columns line up; for example Base 1.5
    ''' prints as "   1.500" with PadLeft(8).
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim outText As String = ""
        Dim nc As NutrientConstraint
        Dim fc As FeedConstraint
        Dim i As Integer, j As Integer, z As Integer

        outText = "Optimizer for: " & _C.Name & vbCrLf & vbCrLf & vbCrLf
        outText &= "Nutrient Constraints" & vbCrLf & vbCrLf

        For Each nc In _NCs
            outText &= nc.Name.PadRight(12) & " ("
            If nc.Selected Then
                outText &= "X):  Base: " & Format(nc.Base, "##0.000").PadLeft(8) & ", "
            Else
                outText &= " ):  Base: " & Format(nc.Base, "##0.000").PadLeft(8) & ", "
            End If
            outText &= "PerMin: " & Format(nc.perMin, "##0.000").PadLeft(7) & _
                "%, PerMax: " & Format(nc.perMax, "##0.000").PadLeft(7) & "%" & vbCrLf
        Next

        outText &= vbCrLf & vbCrLf & "Feed Constraints" & vbCrLf & vbCrLf

        For Each fc In _FCs
            outText &= fc.FeedID.PadRight(22) & " ("
            If fc.Selected Then
                outText &= "X):  Cost: " & CNCPS_Main.Settings.CurrencyUnits & Format(fc.Cost, "##0.000").PadLeft(6) & ", "
            Else
                outText &= " ):  Cost: " & CNCPS_Main.Settings.CurrencyUnits & Format(fc.Cost, "##0.000").PadLeft(6) & ", "
            End If
            outText &= "Min: " & Format(fc.Min, "##0.000").PadLeft(6) & ", "
            outText &= "Max: " & Format(fc.Max, "##0.000").PadLeft(6) & vbCrLf
        Next

        outText &= vbCrLf & vbCrLf & "Obj. Function:  "
        ' The last coefficient ends the line instead of getting a trailing comma.
        For i = 0 To ObjCoeffs.Length - 1
            If i < ObjCoeffs.Length - 1 Then
                outText &= Format(ObjCoeffs(i), "##0.000").PadLeft(5) & ", "
            Else
                outText &= Format(ObjCoeffs(i), "##0.000").PadLeft(5) & vbCrLf
            End If
        Next

        outText &= vbCrLf & vbCrLf & "Matrix" & vbCrLf & vbCrLf
        ' Prints one row per constraint: the cf cells, then that row's right-hand side and its
        ' label, so rhsCoeffs and rhsLabel need at least as many entries as cf has rows.
        For i = 0 To cf.GetLength(0) - 1
            For j = 0 To cf.GetLength(1) - 1
                If j < cf.GetLength(1) - 1 Then
                    outText &= Format(cf(i, j), "##0.000").PadLeft(7) & " | "
                Else
                    outText &= Format(cf(i, j), "##0.000").PadLeft(7) & "  |  "
                    outText &= Format(rhsCoeffs(i), "##0.000").PadLeft(9) & "  |  "
                    outText &= rhsLabel(i) & vbCrLf
                End If
            Next
        Next
        outText &= vbCrLf & vbCrLf


        Return outText
    End Function
#End Region

#Region "Class Fields"

#Region "Input Fields"
    Private _C As clsCattle
    Private _Fds As ArrayList
    Private _NCs As ArrayList
    Private _FCs As ArrayList

    Private AlfSil As clsFeed
    Private CornSil As clsFeed
    Private CornGrn As clsFeed
    Private SoyML As clsFeed
    Private CaCO3 As clsFeed
    Private CaPhosDi As clsFeed
    Private CornGrnFlkd As clsFeed
    Private CotSdWhlwLint As clsFeed
    Private FatYlwGrs As clsFeed
    Private GrassHay As clsFeed
    Private Megalac As clsFeed
    Private KCl As clsFeed
    Private SaltTMin As clsFeed
    Private SoyWhlRst As clsFeed
    Private SoyPass As clsFeed
    Private Urea As clsFeed
    Private Salt As clsFeed
    Private SoyPLUS As clsFeed
    Private FatVegBlnd As clsFeed

    Private BaseRation As clsRation
    Private BaseValues As ArrayList
    Private FdsVectors As ArrayList
    Private SelFds As New ArrayList
    Private SelFCs As New ArrayList
    Private NCmatrix As Array



    ''' <summary>
    ''' These NMath vectors and matrix hold the linear program passed to the SimplexLPSolver; the
    ''' numLT, numGT and numEQ counts give how many constraints are of each kind.
    ''' </summary>
    Private obj As DoubleVector
    Private constraints As DoubleMatrix
    Private rhs As DoubleVector
    Private numLT As Integer
    Private numGT As Integer
    Private numEQ As Integer
    Private lowerBounds As DoubleVector
    Private upperBounds As DoubleVector

    Private solver As SimplexLPSolver
    Private solution As DoubleVector

    ''' <summary>
    ''' cf, ObjCoeffs, rhsCoeffs and rhsLabel are what ToString prints as the matrix, objective and
    ''' right-hand-side columns; row i of cf pairs with rhsCoeffs(i) and rhsLabel(i).
    ''' </summary>
    Private cf(,) As Double, ObjCoeffs() As Double, rhsCoeffs() As Double, rhsLabel() As String, M() As Integer
    Private Msg As String, Output As String

#End Region

#Region "Output Fields"
    Private _OptRation As clsRation
    Private _OptValues() As Double        ' Container for values for each optimal ration

    Private _ObjFunc As Double
    Private _NumIters As Integer
    Private _StartTime As Date
    Private _OptTime As Single       ' Optimization time in seconds
    Public orgRation As clsRation
    Public orgRecipe As clsRecipe
    Public orgTotalDMFed As Single
    ''' <summary>
    ''' OptRecipes and OptTotalDMFed are kept index-aligned, as are OptRations, OptRationStatus and
    ''' OptRationConstraintsViolated; the second constructor reads them in pairs and in triples by
    ''' the same index.
    ''' </summary>
    Public OptRecipes As ArrayList
    Public OptTotalDMFed As ArrayList
    Public OptRations As ArrayList                          ' Optimization results
    Public OptRationStatus As ArrayList                     ' Convergence
    Public OptRationConstraintsViolated As ArrayList        ' Violations

#End Region

#End Region

#Region "Class Properties"
    Public Property C() As clsCattle
        Get
            Return _C
        End Get
        Set(ByVal Value As clsCattle)
            ' The stored animal is a new clsCattle built from Value, not the passed object itself.
            _C = Nothing
            _C = New clsCattle(Value, "N/A")
        End Set
    End Property
    Public Property Fds() As ArrayList
        Get
            Return _Fds
        End Get
        Set(ByVal Value As ArrayList)
            Dim ii As Integer

            ' The setter fills a fresh ArrayList with the items of Value, so replacing Value's
            ' list later does not change _Fds. Adding to Fds after assigning it goes through the
            ' getter and changes _Fds directly.
            _Fds = New ArrayList
            For ii = 0 To Value.Count - 1
                _Fds.Add(Value(ii))
            Next ii
        End Set
    End Property
    Public Property Fds(ByVal x As Integer) As Object
        Get
            Return _Fds.Item(x)
        End Get
        Set(ByVal Value As Object)
            ' An index past the end is ignored without error, but a negative index reaches
            ' ArrayList and throws.
            If x <= _Fds.Count - 1 Then _Fds(x) = Value
        End Set
    End Property

    Public Property NCs() As ArrayList
        Get
            Return _NCs
        End Get
        Set(ByVal Value As ArrayList)
            Dim ii As Integer

            _NCs = New ArrayList
            For ii = 0 To Value.Count - 1
                _NCs.Add(Value.Item(ii))
            Next ii
        End Set
    End Property
    Public Property NCs(ByVal x As Integer) As NutrientConstraint
        Get
            Return _NCs.Item(x)
        End Get
        Set(ByVal Value As NutrientConstraint)
            If x <= _NCs.Count - 1 Then _NCs(x) = Value
        End Set
    End Property

    Public Property FCs() As ArrayList
        Get
            Return _FCs
        End Get
        Set(ByVal Value As ArrayList)
            Dim ii As Integer

            _FCs = New ArrayList
            For ii = 0 To Value.Count - 1
                _FCs.Add(Value.Item(ii))
            Next ii
        End Set
    End Property
    Public Property FCs(ByVal x As Integer) As FeedConstraint
        Get
            Return _FCs.Item(x)
        End Get
        Set(ByVal Value As FeedConstraint)
            If x <= _FCs.Count - 1 Then _FCs(x) = Value
        End Set
    End Property

    Public ReadOnly Property OptValues() As Array
        Get
            Return _OptValues
        End Get
    End Property
    Public ReadOnly Property OptValues(ByVal x As Integer) As Double
        Get
            Return _OptValues(x)
        End Get

    End Property
    Public ReadOnly Property ObjFunc() As Double
        Get
            Return _ObjFunc
        End Get
    End Property
    Public ReadOnly Property OptRation() As clsRation
        Get
            Return _OptRation
        End Get
    End Property
    Public ReadOnly Property NumIters() As Integer
        Get
            Return _NumIters
        End Get
    End Property
    Public ReadOnly Property OptTime() As String
        Get
            ' Seconds are rounded to two decimals; for example 3.456 becomes "3.46 seconds".
            Return Format(_OptTime, "0.00") & " seconds"
        End Get
    End Property
#End Region

#Region "Class Constructors"
    Public Sub New(ByVal C As clsCattle, ByVal Feeds As ArrayList)
        Dim ii As Integer, jj As Integer

        ' The setter builds one more clsCattle from this one, and Evaluate is then run on the
        ' stored animal.
        Me.C = New clsCattle(C, "N/A")
        Me.C.Evaluate()

        Dim Ration As clsRation = Nothing
        ' When the farm has no recipe under the animal's RecipeName, Ration, orgRation and
        ' orgRecipe all stay Nothing.
        If CNCPS_Main.Farm.Recipes(C.RecipeName) IsNot Nothing _
            Then _
                Ration = New clsRation(CNCPS_Main.Farm.Recipes(C.RecipeName), C.TotalDMFed)
        If Ration IsNot Nothing _
            Then _
                orgRation = New clsRation(Ration)
        If CNCPS_Main.Farm.Recipes(C.RecipeName) IsNot Nothing _
            Then _
                orgRecipe = New clsRecipe(CNCPS_Main.Farm.Recipes(C.RecipeName), "")
        ' TotalDMFed is read from the caller's animal, the same value used to size the ration
        ' above.
        orgTotalDMFed = C.TotalDMFed

        ' Assigning an empty list through the setter gives a new _Fds, and the loop then adds the
        ' caller's feeds to it through the getter.
        Fds = New ArrayList
        For ii = 0 To Feeds.Count - 1
            Fds.Add(Feeds(ii))
        Next ii

        ' Fds is filled before CreateNCs, CreateFCs and DefineBaseFeeds run, in that order.
        CreateNCs()
        CreateFCs()

        DefineBaseFeeds()

    End Sub
    Public Sub New(ByVal C As clsCattle, ByVal Feeds As ArrayList, ByVal ExistingOpt As clsOptimizer)
        Dim Reset As Boolean = True
        Dim ThisOne As Boolean = False
        Dim str As String = ""
        Dim ii As Integer, jj As Integer, kk As Integer, mm As Integer, nn As Integer
        Dim val As Single
        Dim ObjCost As FeedConstraint
        Dim SwapFC As FeedConstraint
        Dim Opt As clsOptimizer = ExistingOpt
        Dim iFC As Integer

        Me.C = New clsCattle(C, "N/A")
        ' Evaluate runs before the requirement values such as PredDMI, MEng_Total_Req and
        ' Total_Ca_Req are read below.
        Me.C.Evaluate()

        If CNCPS_Main.Farm.Recipes(C.RecipeName) IsNot Nothing Then _
            orgRation = New clsRation(CNCPS_Main.Farm.Recipes(C.RecipeName), C.TotalDMFed)
        If CNCPS_Main.Farm.Recipes(C.RecipeName) IsNot Nothing Then _
            orgRecipe = New clsRecipe(CNCPS_Main.Farm.Recipes(C.RecipeName), "")
        orgTotalDMFed = C.TotalDMFed

        Fds = New ArrayList
        For ii = 0 To Feeds.Count - 1
            Fds.Add(Feeds(ii))
        Next ii

        ' Both lists start empty, so with no nutrient constraints in Opt and no feeds, this
        ' optimizer keeps empty constraint lists.
        NCs = New ArrayList
        FCs = New ArrayList

        If Opt.NCs.Count > 0 Then
            For kk = 0 To Opt.NCs.Count - 1
                Dim tmpNC As NutrientConstraint = Opt.NCs(kk)
                With tmpNC
                    ' Each carried-over constraint gets a new base value from this animal. Ratios
                    ' in %Rqd use the matching requirement, and every %DM ratio uses predicted
                    ' DMI. A name that matches no case leaves val as set for the previous
                    ' constraint, or 0 for the first.
                    Select Case .Name
                        Case "DMI (%Rqd)"
                            val = _C.PredDMI
                        Case "ME (%Rqd)"
                            val = _C.MEng_Total_Req
                        Case "MP (%Rqd)"
                            val = _C.MP_Total_Req
                        Case "NDF (%DM)", "aNDF (%DM)", "aNDFom (%DM)"
                            val = _C.PredDMI
                        Case "peNDF (%DM)"
                            val = _C.PredDMI
                        Case "NFC (%DM)"
                            val = _C.PredDMI
                        Case "Starch (%DM)"
                            val = _C.PredDMI
                        Case "Sugar (%DM)"
                            val = _C.PredDMI
                        Case "Forage (%DM)"
                            val = _C.PredDMI
                        Case "EE (%DM)"
                            val = _C.PredDMI
                        Case "Pept (%Rqd)"
                            val = _C.GIT.Rumen.PepRequired
                        Case "Rumen-N (%Rqd)"
                            val = _C.GIT.Rumen.NH3_Required
                        Case "Met (%Rqd)"
                            val = _C.AA_MP_Req(0)
                        Case "Lys (%Rqd)"
                            val = _C.AA_MP_Req(1)
                        Case "Ca (%Rqd)"
                            val = _C.Total_Ca_Req
                        Case "P (%Rqd)"
                            val = _C.Total_P_Req
                    End Select
                End With
                ' The selection flag and the min, max, safe-min and safe-max percentages come from
                ' Opt unchanged; only the base value is recomputed.
                NCs.Add(NewNC(Opt.NCs.Item(kk).Name, _
                                Opt.NCs.Item(kk).Selected, _
                                Opt.NCs.Item(kk).perMin, _
                                Opt.NCs.Item(kk).perMax, _
                                Opt.NCs.Item(kk).perSafeMin, _
                                Opt.NCs.Item(kk).perSafeMax, _
                                val))
            Next kk
        End If


        Dim iFCnewOrder As ArrayList
        iFCnewOrder = New ArrayList
        ' Lines Opt.FCs up with the new feed list by swapping entries in place, which changes the
        ' list held by ExistingOpt. For example, with feeds [A, B] and Opt.FCs [B, A]: at ii = 0,
        ' A is found at iFC = 1, so slots 0 and 1 swap to give [A, B]; at ii = 1, B already sits
        ' at index 1 and the search stops.
        If Feeds.Count > 0 Then
            For ii = 0 To Feeds.Count - 1
                ' The ID is taken from either a clsFeed or a clsComposite. Any other item type
                ' leaves str as set for the previous feed.
                If TypeOf Feeds(ii) Is clsFeed Then
                    str = CType(Feeds(ii), clsFeed).ID
                ElseIf TypeOf Feeds(ii) Is clsComposite Then
                    str = CType(Feeds(ii), clsComposite).ID
                End If
                ThisOne = False
                For iFC = 0 To Opt.FCs.Count - 1
                    ObjCost = Opt.FCs(iFC)
                    If ObjCost.FeedID = str Then
                        ThisOne = True
                        If iFC = ii Then
                            Exit For
                        Else
                            ' SwapFC keeps the entry now at position ii so it can move to iFC once
                            ' the matched entry takes slot ii.
                            If Opt.FCs.Count - 1 >= ii Then
                                SwapFC.Cost = Opt.FCs(ii).Cost
                                SwapFC.FeedID = Opt.FCs(ii).FeedID
                                SwapFC.Max = Opt.FCs(ii).Max
                                SwapFC.Min = Opt.FCs(ii).Min
                                SwapFC.Selected = Opt.FCs(ii).Selected
                            Else
                                SwapFC = NewFC(Feeds(ii))
                                ' When Opt.FCs is shorter than ii + 1, default constraints for
                                ' Feeds(Count) to Feeds(ii) are appended first so that index ii
                                ' exists for the swap.
                                For jj = Opt.FCs.Count To ii
                                    Opt.FCs.Add(NewFC(Feeds(jj)))
                                Next jj
                            End If
                            Opt.FCs(ii) = Opt.FCs(iFC)
                            Opt.FCs(iFC) = SwapFC
                            Exit For
                        End If
                    End If
                Next iFC
                ' A feed with no earlier setting gets a default constraint. A matched feed keeps
                ' its selection, cost, min and max, read from slot ii after the swap.
                If Not ThisOne Then
                    iFCnewOrder.Add(NewFC(Feeds(ii)))
                Else
                    iFCnewOrder.Add(NewFC(Opt.FCs(ii).FeedID, _
                                        Opt.FCs(ii).Selected, _
                                        CSng(Opt.FCs(ii).Cost), _
                                        CSng(Opt.FCs(ii).Min), _
                                        CSng(Opt.FCs(ii).Max)))
                End If
            Next ii
        End If
        ' With no feeds, _FCs stays as the empty list set above. Otherwise every entry of
        ' iFCnewOrder is passed through NewFC again into a new list.
        If iFCnewOrder.Count > 0 Then
            _FCs = New ArrayList
            For ii = 0 To iFCnewOrder.Count - 1
                _FCs.Add(NewFC(CType(iFCnewOrder(ii), FeedConstraint)))
            Next ii
        End If
        OptRations = New ArrayList
        OptRationStatus = New ArrayList
        OptRationConstraintsViolated = New ArrayList
        ' Earlier results are carried over item by item from Opt's lists; OptRationStatus and
        ' OptRationConstraintsViolated must have at least as many entries as OptRations, or the
        ' Item calls throw.
        If Opt.OptRations IsNot Nothing Then
            If Opt.OptRations.Count > 0 Then
                For iFC = 0 To Opt.OptRations.Count - 1
                    OptRations.Add(Opt.OptRations.Item(iFC))
                    OptRationStatus.Add(Opt.OptRationStatus.Item(iFC))
                    OptRationConstraintsViolated.Add(Opt.OptRationConstraintsViolated.Item(iFC))
                Next iFC
            End If
        End If

        OptRecipes = New ArrayList
        OptTotalDMFed = New ArrayList
        If Opt.OptRecipes IsNot Nothing Then
            If Opt.OptRecipes.Count > 0 Then
                ' Each recipe is copied together with the OptTotalDMFed value at the same index,
                ' so the two lists stay aligned.
                For iFC = 0 To Opt.OptRecipes.Count - 1
                    OptRecipes.Add(Opt.OptRecipes.Item(iFC))
                    OptTotalDMFed.Add(Opt.OptTotalDMFed.Item(iFC))
                Next iFC
            End If
        End If
        ' Runs after the feed constraints are rebuilt, the same order as in the first constructor.
        DefineBaseFeeds()

        Opt = Nothing
    End Sub

#End Region


End Class
