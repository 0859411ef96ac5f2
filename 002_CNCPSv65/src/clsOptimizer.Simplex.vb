Imports CenterSpace.NMath.Analysis
Imports CenterSpace.NMath.Core

Partial Public Class clsOptimizer

    ''' <summary>
    ''' Builds and solves the least-cost LP from NCmatrix, _NCs and SelFCs, evaluates the result on
    ''' _C and returns a status text. NCmatrix must already be filled, with one column per selected
    ''' feed constraint.
    ''' </summary>
    Public Function RunSimplex(ByVal bRation As CNCPS_Class_Library.clsRation, Optional ByVal FillOptRation As Boolean = False, Optional ByVal MaxCost As Boolean = False) As String
        Dim j, k As Integer
        Dim numFCs, numNCs, numFCsMore As Integer
        Dim ULCstrntSize, RLCstrntSize As Integer
        Dim myNC As NutrientConstraint
        Dim myFC As FeedConstraint
        Dim myFd As CNCPS_Class_Library.clsFeed
        Dim myF As CNCPS_Class_Library.clsComposite

        _NumIters += 1

        numFCs = 0
        numNCs = 0
        numFCsMore = 0

        Dim I, i1, i2 As Integer
        Dim ErrMessg As String = ""

        For i = 0 To _NCs.Count - 1
            myNC = Me._NCs(i)
            If myNC.Selected Then
                numNCs += 1
            End If
        Next

        Dim costs As New ArrayList
        For j = 0 To SelFCs.Count - 1
            myFC = CType(SelFCs(j), FeedConstraint)
            If myFC.Selected Then
                numFCs += 1

                ' The cost enters with its sign flipped, so the objective is the negative of
                ' ration cost.
                costs.Add(-1 * myFC.Cost)

                'Feeds "Down" From Base
                If myFC.Min > 0 Then numFCsMore += 1
            End If
        Next

        ReDim ObjCoeffs(costs.Count - 1)
        For k = 0 To costs.Count - 1
            ObjCoeffs(k) = CDbl(costs(k))
        Next


        ' Each selected nutrient gives two rows, an upper limit and a lower limit, so 3 selected
        ' nutrients give 6 rows.
        ULCstrntSize = (numNCs * 2)
        RLCstrntSize = numFCs
        ReDim cf(ULCstrntSize - 1, RLCstrntSize - 1)

        ReDim rhsCoeffs(ULCstrntSize - 1)
        ReDim rhsLabel(ULCstrntSize - 1)

        ReDim M(2)
        '   0 = # LTE; 1 = # GTE; 2 = # EQ
        ' Note:  With the way this is set up, constraints must be in order of LTE, GTE, EQ
        Dim nextRow As Integer
        M(0) = numNCs
        M(1) = numNCs
        M(2) = 0
        nextRow = 0


        ' The first block holds the less-than rows, using NCmatrix unchanged with intMax on the
        ' right.
        For I1 = 0 To NCmatrix.GetUpperBound(0)
            For I2 = 0 To NCmatrix.GetUpperBound(1)
                cf(I1, I2) = NCmatrix(I1, I2)
            Next
        Next
        For I1 = 0 To _NCs.Count - 1
            myNC = Me._NCs(I1)
            If myNC.Selected Then

                If myNC.intMax > 0 Then
                    rhsCoeffs(nextRow) = myNC.intMax
                    rhsLabel(nextRow) = myNC.Name & " (<=)"
                Else
                    rhsCoeffs(nextRow) = myNC.intMax
                    rhsLabel(nextRow) = myNC.Name & " (<=)"
                End If
                nextRow += 1
            End If
        Next
        ' The second block starts at nextRow, which now equals numNCs. The greater-than rows
        ' therefore sit under the less-than rows, with the same coefficients and intMin on the
        ' right.
        For I1 = 0 To NCmatrix.GetUpperBound(0)
            For I2 = 0 To NCmatrix.GetUpperBound(1)
                cf(nextRow + I1, I2) = NCmatrix(I1, I2)
            Next
        Next
        For I1 = 0 To _NCs.Count - 1
            myNC = Me._NCs(I1)
            If myNC.Selected Then
                rhsCoeffs(nextRow) = myNC.intMin
                rhsLabel(nextRow) = myNC.Name & " (>=)"
                nextRow += 1
            End If
        Next

        'for upper bounds
        Dim UB_str As String = "[ "
        ' Bounds come from the same selected constraints in the same order as the costs, so
        ' variable k gets the cost, min and max of one feed.
        For i = 0 To SelFCs.Count - 1
            myFC = CType(SelFCs(i), FeedConstraint)
            If myFC.Selected Then
                UB_str = UB_str & myFC.Max & " "
            End If
        Next
        UB_str = UB_str & "]"
        Me.upperBounds = New DoubleVector(UB_str)

        'for lower bounds
        Dim LB_str As String = "[ "
        For i = 0 To SelFCs.Count - 1
            myFC = CType(SelFCs(i), FeedConstraint)
            If myFC.Selected Then
                LB_str = LB_str & myFC.Min & " "
            End If
        Next
        LB_str = LB_str & "]"
        Me.lowerBounds = New DoubleVector(LB_str)

        ' Values pass through text rounded to three decimals, so a cost of 0.12345 becomes 0.123
        ' and anything under 0.0005 becomes zero.
        Dim ObjStr As String = "[ "
        For i = 0 To ObjCoeffs.Length - 1
            ObjStr = ObjStr & Format(ObjCoeffs(i), "##0.000") & " "
        Next
        ObjStr = ObjStr & "]"
        Me.obj = New DoubleVector(ObjStr)

        ' NMath reads "rowsxcols [ ... ]" row by row. With 6 rows and 4 feeds the string starts
        ' "6x4 [ ".
        Dim constraintsStr As String = cf.GetLength(0) & "x" & cf.GetLength(1) & " [ "
        For i = 0 To cf.GetLength(0) - 1
            For j = 0 To cf.GetLength(1) - 1
                If j < (cf.GetLength(1) - 1) Then
                    constraintsStr = constraintsStr & Format(cf(i, j), "##0.000") & " "
                Else
                    constraintsStr = constraintsStr & Format(cf(i, j), "##0.000") & "  "
                End If
            Next
        Next
        constraintsStr = constraintsStr & "]"
        Me.constraints = New DoubleMatrix(constraintsStr)

        ' The limits are rounded inwards (upper limits down, lower limits up), so a solution at a
        ' limit does not overstep the limit it was given.
        Dim rhsStr As String = "[ "
        For i = 0 To cf.GetLength(0) - 1
            If i < numNCs Then
                rhsStr = rhsStr & Format(Math.Floor(rhsCoeffs(i) * 1000) / 1000, "##0.000") & " "
            Else
                rhsStr = rhsStr & Format(Math.Ceiling(rhsCoeffs(i) * 1000) / 1000, "##0.000") & " "
            End If
        Next
        rhsStr = rhsStr & " ]"
        Me.rhs = New DoubleVector(rhsStr)

        numLT = numNCs
        numGT = numNCs
        numEQ = 0
        solver = New SimplexLPSolver


        Dim MatchFd As Integer

        ' ReDim without Preserve zeroes every amount before the solve.
        ReDim _OptValues(_FCs.Count)
        Try
            solution = solver.Solve(obj, constraints, rhs, numLT, numGT, numEQ, lowerBounds, upperBounds)
        Catch ex As Exception
            ErrMessg = "Invalid Solution Found"
            Return ErrMessg
        End Try
        ' Only a finite optimum is mapped back. Any other status returns "No Solution Found".
        If solver.Status = SimplexLPSolver.SolutionStatus.Finite Then
            Dim OptFds As New ArrayList
            Dim OptAmnts As New ArrayList
            Dim TotalDMFed As Single = 0
            Dim countVals As Integer = 0

            Dim PreRationMessage As String = ""

            ' Walks every feed in _Fds, finds its constraint by FeedID and takes the next solution
            ' value only for selected feeds, so solution positions follow the order in which
            ' selected feeds appear in _Fds. For example, A selected at 3.2, B unselected and C
            ' selected at 1.5 give amounts 3.2, 0 and 1.5, a TotalDMFed of 4.7 and a countVals of
            ' 2.
            For i2 = 0 To _Fds.Count - 1
                myFd = Nothing
                myF = Nothing
                Dim CurFdI As String = ""
                If TypeOf (_Fds(i2)) Is CNCPS_Class_Library.clsFeed Then
                    myFd = DirectCast(_Fds(i2), CNCPS_Class_Library.clsFeed)
                    CurFdI = myFd.ID
                ElseIf TypeOf (_Fds(i2)) Is CNCPS_Class_Library.clsComposite Then
                    myF = DirectCast(_Fds(i2), CNCPS_Class_Library.clsComposite)
                    CurFdI = myF.ID
                End If

                MatchFd = -1
                For i1 = 0 To _FCs.Count - 1
                    myFC = _FCs(i1)

                    If myFC.FeedID = CurFdI Then
                        MatchFd = i1
                        Exit For
                    End If
                Next

                myFC = _FCs(MatchFd)
                If myFC.Selected Then
                    ' A negative value is recorded as zero and is not added to TotalDMFed, but it
                    ' still uses up its solution position.
                    If solution(countVals) >= 0 Then
                        _OptValues(i2) = solution(countVals)
                        OptFds.Add(_Fds(i2))
                        OptAmnts.Add(solution(countVals))
                        TotalDMFed += solution(countVals)
                        countVals += 1
                    Else
                        _OptValues(i2) = 0
                        OptFds.Add(_Fds(i2))
                        OptAmnts.Add(0)
                        countVals += 1
                    End If
                Else
                    _OptValues(i2) = 0
                    OptFds.Add(_Fds(i2))
                    OptAmnts.Add(0)
                End If
            Next
            _ObjFunc = ObjFunc

            ' The recipe holds every feed, with unselected ones at zero, so the ration keeps the
            ' full feed list.
            Dim tmpRecipe As New CNCPS_Class_Library.clsRecipe(_C.Name & " - Opt Ration", OptFds, OptAmnts, "")

            curTotalDMI = 0
            curTotalME = 0
            curTotalMP = 0
            curTotalNDF = 0
            curTotalpeNDF = 0
            curTotalNFC = 0
            curTotalStarch = 0
            curTotalSugar = 0
            curTotalForage = 0
            curTotalEE = 0
            curTotalPept = 0
            curTotalNH3 = 0
            curTotalMet = 0
            curTotalLys = 0
            curTotalCa = 0
            curTotalP = 0
            Try
                ' Evaluates the optimal recipe at the summed intake. NFC and EE come back scaled
                ' by 1000 and are divided down here.
                _C.Evaluate(tmpRecipe, TotalDMFed)
                curTotalDMI = _C.GIT.TotalDMFed
                curTotalME = _C.GIT.Total_ME
                curTotalMP = _C.GIT.MP_Total
                curTotalNDF = _C.GIT.Total_NDF_Intake
                curTotalpeNDF = _C.GIT.Total_peNDF_Intake
                curTotalNFC = _C.GIT.Total_NFC_Intake / 1000
                curTotalStarch = _C.GIT.Total_Starch_Intake
                curTotalSugar = _C.GIT.Total_Sugar_Intake
                curTotalForage = _C.GIT.Total_Forage_Intake
                curTotalEE = _C.GIT.Total_EE_Intake / 1000
                curTotalPept = _C.GIT.Rumen.PepUptake
                curTotalNH3 = _C.GIT.Rumen.NH3_Supply
                curTotalMet = _C.GIT.LowerTract.AA_Abs(0)
                curTotalLys = _C.GIT.LowerTract.AA_Abs(1)
                curTotalCa = _C.GIT.Ca_Total_Avail
                curTotalP = _C.GIT.P_Total_Avail
            Catch ex As Exception
                PreRationMessage = ex.Message
                ErrMessg = "Invalid Solution Found"
                Return ErrMessg
            End Try

            ' Any evaluation failure above has already returned, so _OptRation is only set from a
            ' recipe that evaluated.
            If FillOptRation Then _OptRation = New CNCPS_Class_Library.clsRation(tmpRecipe, TotalDMFed)
            Return "Valid Solution Found"
        Else
            Return "No Solution Found"
        End If

    End Function

    ''' <summary>
    ''' Evaluates the base ration, then adds a small amount of each feed in turn and measures how
    ''' each selected nutrient changes. It returns rows by selected nutrient and columns by feed.
    ''' </summary>
    Public Function CreateNCMatrix(ByVal Fds As ArrayList, ByVal bRation As CNCPS_Class_Library.clsRation) As Array
        Dim selectedNCnum As Integer = 0

        Dim BaseVals As ArrayList
        Dim BaseRation As CNCPS_Class_Library.clsRecipe
        Dim BaseDMFed As Single
        Dim matList As New ArrayList

        Dim myNCs As NutrientConstraint

        For i As Integer = 0 To NCs.Count - 1
            myNCs = Me.NCs(i)
            If myNCs.Selected Then
                selectedNCnum += 1
            End If
        Next

        ' GetBaseValues evaluates the base ration itself. The Evaluate below repeats that
        ' evaluation on a fresh recipe before UpdateNCs runs on the result.
        BaseVals = GetBaseValues(bRation)

        BaseRation = New CNCPS_Class_Library.clsRecipe(bRation.Recipe, "")
        BaseDMFed = bRation.TotalDMFed

        Try
            _C.Evaluate(BaseRation, BaseDMFed)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        UpdateNCs(BaseRation, BaseDMFed)

        ' Each feed is tested with a new feed object and a new clsCattle built from _C, rather
        ' than with _C itself.
        For i As Integer = 0 To Fds.Count - 1

            If TypeOf Fds(i) Is CNCPS_Class_Library.clsFeed Then
                Dim myF As New CNCPS_Class_Library.clsFeed(DirectCast(Fds(i), CNCPS_Class_Library.clsFeed))
                matList.Add(CreateNCVector(BaseRation, BaseDMFed, myF, New CNCPS_Class_Library.clsCattle(_C, "N/A"), BaseVals))
            ElseIf TypeOf Fds(i) Is CNCPS_Class_Library.clsComposite Then
                Dim myF As New CNCPS_Class_Library.clsComposite(DirectCast(Fds(i), CNCPS_Class_Library.clsComposite))
                matList.Add(CreateNCVector(BaseRation, BaseDMFed, myF, New CNCPS_Class_Library.clsCattle(_C, "N/A"), BaseVals))
            End If

        Next

        ' The column index follows matList, so an entry of another type adds no column. Later
        ' feeds then shift left, and the last columns stay zero.
        Dim newMatrix(selectedNCnum - 1, Fds.Count - 1) As Double

        For i2 As Integer = 0 To matList.Count - 1
            Dim tmpList As ArrayList = matList(i2)

            For i1 As Integer = 0 To tmpList.Count - 1
                newMatrix(i1, i2) = tmpList(i1)
            Next

        Next

        CreateNCMatrix = newMatrix

    End Function

    ''' <summary>
    ''' Evaluates the base ration on _C and returns six results in a fixed order: ME, MP, peptide
    ''' uptake, rumen NH3 supply, then absorbed AA at indexes 0 and 1. CreateNCVector reads them by
    ''' these positions.
    ''' </summary>
    Public Function GetBaseValues(ByVal bRation As CNCPS_Class_Library.clsRation) As ArrayList


        Dim bRecipe As New CNCPS_Class_Library.clsRecipe(bRation.Recipe, "")
        Dim bTotalDMFed As Single = bRation.TotalDMFed

        _C.Evaluate(bRecipe, bTotalDMFed)

        Dim BaseVals As New ArrayList

        BaseVals.Add(_C.GIT.Total_ME)
        BaseVals.Add(_C.GIT.MP_Total)
        BaseVals.Add(_C.GIT.Rumen.PepUptake)
        BaseVals.Add(_C.GIT.Rumen.NH3_Supply)
        BaseVals.Add(_C.GIT.LowerTract.AA_Abs(0))
        BaseVals.Add(_C.GIT.LowerTract.AA_Abs(1))

        Return BaseVals

    End Function

    ''' <summary>
    ''' Returns one LP column: the change per unit in each selected nutrient when 0.1 of Fd is added
    ''' to the base recipe.
    ''' </summary>
    Public Function CreateNCVector(ByVal bRecipe As CNCPS_Class_Library.clsRecipe, _
                                   ByVal bTotalDMFed As Single, ByVal Fd As Object, _
                                   ByVal baseC As CNCPS_Class_Library.clsCattle, _
                                   ByVal baseValues As ArrayList) As ArrayList

        Dim UpdatedVals As New ArrayList

        Dim PerUnit As Single = 0.1

        Dim FdID As String = ""
        ' Starts from the base feeds and their dry matter amounts, then appends the test feed at
        ' PerUnit, so the total rises by exactly 0.1.
        Dim tmpFds As New ArrayList(bRecipe.Feeds)

        Dim tmpPcts As New ArrayList(bRecipe.Get_DMamts(bTotalDMFed))

        If TypeOf (Fd) Is CNCPS_Class_Library.clsFeed Then
            FdID = DirectCast(Fd, CNCPS_Class_Library.clsFeed).ID
        ElseIf TypeOf (Fd) Is CNCPS_Class_Library.clsComposite Then
            FdID = DirectCast(Fd, CNCPS_Class_Library.clsComposite).ID
        End If

        tmpFds.Add(Fd)
        tmpPcts.Add(PerUnit)

        'Assume only 1 unit is added!
        Dim TestRecipe As New CNCPS_Class_Library.clsRecipe("Test", tmpFds, tmpPcts, "")
        Dim TestDMFed As Single = bTotalDMFed + PerUnit

        ' Sets Recipe and TotalDMFed on baseC, then calls Evaluate twice with Nothing and -1, so
        ' the evaluation uses these properties.
        baseC.Recipe = TestRecipe
        baseC.TotalDMFed = TestDMFed
        baseC.Evaluate(Nothing, -1)
        baseC.Evaluate(Nothing, -1)


        Dim Pept, NH3, Met, Lys, Ca, P As Double
        Dim Ruminants As Boolean
        Dim NDF, peNDF, NFC, Starch, Sugar, Forage As Double
        Dim EE As Double
        Dim [ME], MP As Double
        Dim CalcAbsorption As Boolean = False

        If baseC.BreedType = "Dairy" Then
            Ruminants = True
        Else
            Ruminants = False
        End If


        Dim c1 As CNCPS_Class_Library.clsCattle = baseC
        Dim h As Double = 1
        If Not CalcAbsorption Then
            ' Marginal supply is the difference from the base divided by the added amount, floored
            ' at zero. For example, a base ME of 30.0 and a test ME of 30.25 give 0.25 / 0.1 =
            ' 2.5.
            [ME] = Math.Max((c1.GIT.Total_ME - baseValues(0)) / PerUnit, 0)
            MP = Math.Max((c1.GIT.MP_Total - baseValues(1)) / PerUnit, 0)
        Else
            [ME] = Math.Max(baseC.L1_MEng_Conc(FdID), 0)
            MP = Math.Max(baseC.L1_MP_Conc(FdID), 0)
        End If
        ' Composition rows are the feed's own fractions, not differences from the base. NDF of 45%
        ' gives 0.45, and with peNDF of 80% it gives 0.45 × 0.8 = 0.36.
        NDF = c1.Recipe.Feeds(FdID).NDF / 100
        peNDF = ((c1.Recipe.Feeds(FdID).NDF / 100) * (c1.Recipe.Feeds(FdID).peNDF / 100))
        NFC = c1.Recipe.Feeds(FdID).NFC / 100
        Starch = c1.Recipe.Feeds(FdID).Starch / 100
        Sugar = c1.Recipe.Feeds(FdID).Sugar / 100
        Forage = c1.Recipe.Feeds(FdID).Forage / 100
        EE = c1.Recipe.Feeds(FdID).EE / 100
        Pept = (Math.Max((c1.GIT.Rumen.PepUptake - baseValues(2)) / PerUnit, 0))
        NH3 = (Math.Max((c1.GIT.Rumen.NH3_Supply - baseValues(3)) / PerUnit, 0))
        Met = (Math.Max((c1.GIT.LowerTract.AA_Abs(0) - baseValues(4)) / PerUnit, 0))
        Lys = (Math.Max((c1.GIT.LowerTract.AA_Abs(1) - baseValues(5)) / PerUnit, 0))
        ' For Dairy, minerals are weighted by bioavailability, so Ca of 0.8% with bioavailability
        ' 0.5 gives 1000 × 0.008 × 0.5 = 4. Other breeds use the total mineral content.
        If Ruminants Then
            Ca = (1000 * (((c1.Recipe.Feeds(FdID).Ca / 100) * c1.Recipe.Feeds(FdID).Ca_BioAvail)))
            P = (1000 * (((c1.Recipe.Feeds(FdID).P / 100) * c1.Recipe.Feeds(FdID).P_BioAvail)))
        Else
            Ca = (1000 * (c1.Recipe.Feeds(FdID).Ca / 100))
            P = (1000 * (c1.Recipe.Feeds(FdID).P / 100))
        End If
        c1 = Nothing

        ' The DMI row coefficient is 1 for every feed, so that row sums the feed amounts. Rows are
        ' added in this fixed order, which must match the order of selected constraints in _NCs
        ' for each row to meet its own limits in RunSimplex.
        If NutrientSelected("DMI (%Rqd)") Then UpdatedVals.Add(h)
        If NutrientSelected("ME (%Rqd)") Then UpdatedVals.Add([ME])
        If NutrientSelected("MP (%Rqd)") Then UpdatedVals.Add(MP)
        If NutrientSelected("NDF (%DM)") Then UpdatedVals.Add(NDF)
        If NutrientSelected("peNDF (%DM)") Then UpdatedVals.Add(peNDF)
        If NutrientSelected("NFC (%DM)") Then UpdatedVals.Add(NFC)
        If NutrientSelected("Starch (%DM)") Then UpdatedVals.Add(Starch)
        If NutrientSelected("Sugar (%DM)") Then UpdatedVals.Add(Sugar)
        If NutrientSelected("Forage (%DM)") Then UpdatedVals.Add(Forage)
        If NutrientSelected("EE (%DM)") Then UpdatedVals.Add(EE)
        If NutrientSelected("Pept (%Rqd)") Then UpdatedVals.Add(Pept)
        If NutrientSelected("Rumen-N (%Rqd)") Then UpdatedVals.Add(NH3)
        If NutrientSelected("Met (%Rqd)") Then UpdatedVals.Add(Met)
        If NutrientSelected("Lys (%Rqd)") Then UpdatedVals.Add(Lys)
        If NutrientSelected("Ca (%Rqd)") Then UpdatedVals.Add(Ca)
        If NutrientSelected("P (%Rqd)") Then UpdatedVals.Add(P)


        Return UpdatedVals
    End Function

    ''' <summary>
    ''' Returns the Selected flag of the first constraint with exactly this name. A name with no
    ''' match returns False.
    ''' </summary>
    Public Function NutrientSelected(ByVal NCname As String) As Boolean

        Dim NCchk As NutrientConstraint

        For i As Integer = 0 To NCs.Count - 1
            NCchk = Me.NCs(i)
            If NCchk.Name = NCname Then
                Return NCchk.Selected
            End If
        Next

    End Function
End Class
