Partial Public Class clsOptimizer

    ''' <summary>
    ''' The user limits are also copied into the internal intPer fields, so both sets start equal;
    ''' WidenNCs later overwrites only intPerMin and intPerMax, leaving perMin and perMax as given.
    ''' </summary>
    Public Function NewNC(ByVal Name As String, ByVal Selected As Boolean, ByVal perMin As Double, ByVal perMax As Double, ByVal perSafeMin As Double, ByVal perSafeMax As Double, ByVal Base As Double) As NutrientConstraint
        Dim tmp As New NutrientConstraint
        tmp.Name = Name
        tmp.Selected = Selected
        tmp.perMin = perMin
        tmp.perMax = perMax
        tmp.perSafeMin = perSafeMin
        tmp.perSafeMax = perSafeMax
        tmp.intPerMin = perMin
        tmp.intPerMax = perMax
        tmp.intPerSafeMin = perSafeMin
        tmp.intPerSafeMax = perSafeMax
        tmp.Base = Base
        Return tmp
    End Function

    ''' <summary>
    ''' Takes the ID, base price and the min and max for the current animal type from a feed or
    ''' composite. An animal type outside the six cases leaves min and max at zero. An object of any
    ''' other type gives an empty ID with zero cost and limits. The result is marked selected in
    ''' every case.
    ''' </summary>
    Private Function NewFC(ByVal Fd As Object) As FeedConstraint
        Dim tmp As New FeedConstraint
        Dim Cost As Single
        Dim FeedID As String = ""
        Dim max As Single
        Dim min As Single
        If TypeOf Fd Is CNCPS_Class_Library.clsFeed Then
            FeedID = CType(Fd, CNCPS_Class_Library.clsFeed).ID
            Cost = CType(Fd, CNCPS_Class_Library.clsFeed).BasePrice
            Select Case _C.AnimalType
                Case "Lactating Dairy Cow"
                    min = CType(Fd, CNCPS_Class_Library.clsFeed).LDC_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsFeed).LDC_Opt_Max
                Case "Lactating Beef Cow"
                    min = CType(Fd, CNCPS_Class_Library.clsFeed).LBC_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsFeed).LBC_Opt_Max
                Case "Dry Cow"
                    min = CType(Fd, CNCPS_Class_Library.clsFeed).DC_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsFeed).DC_Opt_Max
                Case "Replacement Heifer"
                    min = CType(Fd, CNCPS_Class_Library.clsFeed).RH_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsFeed).RH_Opt_Max
                Case "Growing/Finishing"
                    min = CType(Fd, CNCPS_Class_Library.clsFeed).GF_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsFeed).GF_Opt_Max
                Case "Dual Purpose"
                    min = CType(Fd, CNCPS_Class_Library.clsFeed).DP_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsFeed).DP_Opt_Max
            End Select
        ElseIf TypeOf Fd Is CNCPS_Class_Library.clsComposite Then
            FeedID = CType(Fd, CNCPS_Class_Library.clsComposite).ID
            Cost = CType(Fd, CNCPS_Class_Library.clsComposite).BasePrice
            Select Case _C.AnimalType
                Case "Lactating Dairy Cow"
                    min = CType(Fd, CNCPS_Class_Library.clsComposite).LDC_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsComposite).LDC_Opt_Max
                Case "Lactating Beef Cow"
                    min = CType(Fd, CNCPS_Class_Library.clsComposite).LBC_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsComposite).LBC_Opt_Max
                Case "Dry Cow"
                    min = CType(Fd, CNCPS_Class_Library.clsComposite).DC_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsComposite).DC_Opt_Max
                Case "Replacement Heifer"
                    min = CType(Fd, CNCPS_Class_Library.clsComposite).RH_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsComposite).RH_Opt_Max
                Case "Growing/Finishing"
                    min = CType(Fd, CNCPS_Class_Library.clsComposite).GF_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsComposite).GF_Opt_Max
                Case "Dual Purpose"
                    min = CType(Fd, CNCPS_Class_Library.clsComposite).DP_Opt_Min
                    max = CType(Fd, CNCPS_Class_Library.clsComposite).DP_Opt_Max
            End Select
        End If

        tmp.FeedID = FeedID
        tmp.Selected = True
        tmp.Cost = Cost
        tmp.Min = min
        tmp.Max = max

        Return tmp
    End Function

    ''' <summary>
    ''' Builds a constraint straight from the given values, with no animal-type lookup.
    ''' </summary>
    Private Function NewFC(ByVal FeedID As String, ByVal Selected As Boolean, ByVal Cost As Single, ByVal Min As Single, ByVal Max As Single) As FeedConstraint
        Dim tmp As New FeedConstraint
        tmp.FeedID = FeedID
        tmp.Selected = Selected
        tmp.Cost = Cost
        tmp.Min = Min
        tmp.Max = Max
        Return tmp
    End Function

    ''' <summary>
    ''' Returns a new FeedConstraint carrying the same five fields, so setting fields on the result
    ''' leaves curFC unchanged.
    ''' </summary>
    Private Function NewFC(ByVal curFC As FeedConstraint) As FeedConstraint
        Dim tmp As New FeedConstraint
        tmp.FeedID = curFC.FeedID
        tmp.Selected = curFC.Selected
        tmp.Cost = curFC.Cost
        tmp.Min = curFC.Min
        tmp.Max = curFC.Max
        Return tmp
    End Function

#Region "Optimization Properties"

#End Region

    ''' <summary>
    ''' Evaluates the animal and picks a starting forage level from its predicted intake and weight.
    ''' Then, for each level from there down, it builds a base ration, resets the nutrient limits,
    ''' runs the simplex and records any named ration with its status. An exception in these steps
    ''' stops the whole run.
    ''' </summary>
    Public Sub Optimize()

        ' Evaluating first makes PredDMI and FBW, read just below, reflect the animal's current
        ' inputs.
        _C.Evaluate(Nothing, -1)

        ' Declare the following variables necessary for the optimization method.
        Dim SrchSpc As Integer
        Dim dMaxNDFpcntDM As Single
        Dim dMinNDFpcntDM As Single
        Dim NDFpcntDM As Single
        Dim i As Integer
        Dim progressAmt As Integer
        Dim TotalDMni As Single
        Dim FBW As Single ' Fasting BW from the animal

        TotalDMni = _C.PredDMI
        FBW = _C.FBW  ' Fasting BW in kg
        ' The NDF bounds are 100 minus the limits of the constraint at index 8; for example, a
        ' perMin of 65 gives a dMinNDFpcntDM of 35.
        dMaxNDFpcntDM = 100 - CType(_NCs(8), NutrientConstraint).perMax
        dMinNDFpcntDM = 100 - CType(_NCs(8), NutrientConstraint).perMin

        Dim flag1 As Boolean = False
        Dim flag2 As Boolean = False

        ' Initialize the optimization data objects
        Dim ItemCount As Integer
        Dim SearchSpace As New ArrayList
        ' ItemCount is the scale for progress reports: the fixed steps of 3, 5, 7 and 10 percent
        ' give 30, 50, 70 and 100 before the loop.
        ItemCount = 1000

        OptRecipes = New ArrayList
        OptTotalDMFed = New ArrayList
        OptRations = New ArrayList
        OptRationStatus = New ArrayList
        OptRationConstraintsViolated = New ArrayList

        ' Now we're getting into the optimizer.
        progressAmt = 0.03 * ItemCount
        RaiseEvent Progress(progressAmt, "Determining search spaces.")

        ' Equalize the search spaces based on animal type.
        Select Case _C.AnimalType
            ' Each list runs from its highest forage level down to 0.0, so the loop below moves
            ' from higher to lower levels; an animal type not named here leaves the list empty.
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Dual Purpose"
                SearchSpace.Add(2.94)
                SearchSpace.Add(2.84)
                SearchSpace.Add(2.7)
                SearchSpace.Add(2.58)
                SearchSpace.Add(2.45)
                SearchSpace.Add(2.33)
                SearchSpace.Add(2.23)
                SearchSpace.Add(2.06)
                SearchSpace.Add(1.95)
                SearchSpace.Add(1.85)
                SearchSpace.Add(1.68)
                SearchSpace.Add(1.58)
                SearchSpace.Add(1.47)
                SearchSpace.Add(1.35)
                SearchSpace.Add(1.26)
                SearchSpace.Add(1.19)
                SearchSpace.Add(1.05)
                SearchSpace.Add(0.93)
                SearchSpace.Add(0.78)
                SearchSpace.Add(0.69)
                SearchSpace.Add(0.55)
                SearchSpace.Add(0.46)
                SearchSpace.Add(0.37)
                SearchSpace.Add(0.28)
                SearchSpace.Add(0.13)
                SearchSpace.Add(0.0)

            Case "Replacement Heifer"
                SearchSpace.Add(0.95)
                SearchSpace.Add(0.78)
                SearchSpace.Add(0.63)
                SearchSpace.Add(0.43)
                SearchSpace.Add(0.31)
                SearchSpace.Add(0.15)
                SearchSpace.Add(0.0)

            Case "Growing/Finishing"
                SearchSpace.Add(2.14)
                SearchSpace.Add(2.05)
                SearchSpace.Add(1.88)
                SearchSpace.Add(1.67)
                SearchSpace.Add(1.49)
                SearchSpace.Add(1.32)
                SearchSpace.Add(1.14)
                SearchSpace.Add(0.96)
                SearchSpace.Add(0.81)
                SearchSpace.Add(0.64)
                SearchSpace.Add(0.49)
                SearchSpace.Add(0.34)
                SearchSpace.Add(0.2)
                SearchSpace.Add(0.0)

        End Select

        ' Initialise the selected feed and FC arraylists
        SelFds = New ArrayList
        SelFCs = New ArrayList

        ' Update the progress bar
        progressAmt = 0.05 * ItemCount
        RaiseEvent Progress(progressAmt, "Setting up feed constraints.")
        SelFds = GetSelectedFeeds()
        SelFCs = GetSelectedFCs()

        ' Update the progress bar
        progressAmt = 0.07 * ItemCount
        RaiseEvent Progress(progressAmt, "Determining initial search space.")

        ' We'll find out the low and high NDF values here
        Dim StartNDF As Single

        ' Example: a dMinNDFpcntDM of 35, a PredDMI of 20 and an FBW of 600 give StartNDF = 35 ×
        ' 20 / 600 ≈ 1.17.
        StartNDF = (dMinNDFpcntDM * TotalDMni) / FBW ' Going to assume that the optimization runs OffFeed

        ' Picks the first, and so the largest, level not above StartNDF; with the dairy list and
        ' 1.17 that is 1.05 at index 16. Because each list ends in 0.0, any non-negative StartNDF
        ' finds a match; otherwise SrchSpc keeps its default of 0.
        For i = 0 To SearchSpace.Count - 1
            If StartNDF >= SearchSpace.Item(i) Then
                SrchSpc = i
                Exit For
            End If
        Next

        progressAmt = 0.1 * ItemCount
        RaiseEvent Progress(progressAmt, "Beginning optimization.")

        Dim TotalPossibleNDFRuns As Integer
        ' Only the levels from SrchSpc to the end are run; in the example, 26 − 16 gives 10 search
        ' spaces.
        TotalPossibleNDFRuns = SearchSpace.Count - SrchSpc
        Dim ProgPerSpace As Integer

        ' The 800 units between the 100 already reported and the last 100 are shared among the
        ' runs. In the example, 800 / 10 gives 80 per space, reported in three steps of CInt(80 /
        ' 3) = 27.
        ProgPerSpace = (ItemCount - progressAmt - (0.1 * ItemCount)) / TotalPossibleNDFRuns

        Dim searchSpaceCur As Integer
        Dim SearchSpaceDesc As String

        ' NDFpcntDM, though a Single, serves as the list index here and counts from the starting
        ' level to the lowest.
        For NDFpcntDM = SrchSpc To SearchSpace.Count - 1
            ' Set the NumIters value to 0 for the timer function to work properly.
            _NumIters = 0
            _StartTime = Now
            ' One-based position for the status text; for example, index 16 with SrchSpc 16 is
            ' space 1 of 10.
            searchSpaceCur = NDFpcntDM - SrchSpc + 1
            SearchSpaceDesc = "Search Space " & searchSpaceCur & " of " & TotalPossibleNDFRuns

            ' Update the form
            progressAmt = progressAmt + CInt(ProgPerSpace / 3)
            RaiseEvent Progress(progressAmt, "Analyzing " & SearchSpaceDesc)

            Dim ForagePcnt As Single

            ForagePcnt = SearchSpace.Item(NDFpcntDM)

            ' The base ration depends on the forage level, so it and everything derived from it is
            ' rebuilt on each pass.
            BaseRation = New CNCPS_Class_Library.clsRation(GetBaseRation(_C.AnimalType, ForagePcnt, -1))
            flag1 = False
            flag2 = False

            ' Reset the system
            Try
                ' A failure here aborts the whole optimization; rations recorded for earlier
                ' search spaces stay in the result lists.
                NCmatrix = CreateNCMatrix(SelFds, BaseRation)
            Catch ex As Exception
                Dim msg As String = "The following exception was thrown evaluating the Cattle object:  " & vbCrLf & vbCrLf
                msg &= ex.Message
                Throw New ApplicationException(msg)
            End Try

            Dim ConstraintStatus As String
            ' Sets the internal range of the six "(%Rqd)" constraints to 0 to 500 before
            ' SetInternalMinMax is called below.
            ConstraintStatus = WidenNCs()
            If ConstraintStatus <> "READY" Then
                Dim msg As String
                msg = "The optimizer cannot find a valid " & _
                       "starting point with the feed and/or constraints you have set.  Please adjust your optimization " & _
                       "plan and try again."
                Throw New ApplicationException(msg)
            End If

            ' Fixes bug with status showing "Possible" when it's not possible
            _OptRation = Nothing

            ' A "Not Possible" result for any of these six names ends the whole optimization
            ' rather than skipping just this search space.
            Dim NCList() As String = {"ME", "MP", "Pept", "Rumen-N", "Met", "Lys"}

            Dim ictr As Integer
            For ictr = 0 To 5
                If SetInternalMinMax(NCList(ictr)) = "Not Possible" Then
                    Throw New ApplicationException("Cannot find viable constraints")
                End If
            Next

            ' Update the form
            progressAmt = progressAmt + CInt(ProgPerSpace / 3)
            RaiseEvent Progress(progressAmt, "Analyzing " & SearchSpaceDesc)
            ' The result is read from _OptRation after RunSimplex. Clearing it first means that,
            ' when this run yields no ration, one left by an earlier search space is not recorded
            ' again.
            _OptRation = Nothing
            Try
                RunSimplex(BaseRation, True, False)
            Catch mex As System.Exception
                ' Listeners receive "Error" before the exception is rethrown with the original
                ' message appended, which stops all remaining search spaces.
                RaiseEvent Update("Error")
                Dim msg As String
                msg = "The Optimizer could not complete the optimization.  The exception raised is " & _
                "as follows:" & vbCrLf & vbCrLf
                msg &= mex.Message
                Throw New SystemException(msg)
            End Try

            Try
                ' Failures of this evaluation are ignored, so the ration found can still be
                ' checked and recorded.
                _C.Evaluate(Nothing, -1)
            Catch ex As Exception
            End Try

            Dim ConstraintsViolated As String

            ' A ration is recorded only when one exists and its recipe has a name.
            If Not IsNothing(_OptRation) Then

                If Not IsNothing(_OptRation.Recipe.Name) Then
                    ' PERFECT and SAFE both record "None" as the violated constraints, and
                    ' "Failure" records nothing. Any other text is taken as the list of violated
                    ' constraints and recorded as Imperfect.
                    ConstraintsViolated = CheckConstraints()

                    If ConstraintsViolated = "PERFECT" Then
                        OptRecipes.Add(New CNCPS_Class_Library.clsRecipe(_OptRation.Recipe, ""))
                        OptTotalDMFed.Add(_OptRation.TotalDMFed)
                        OptRations.Add(New CNCPS_Class_Library.clsRation(_OptRation))
                        OptRationStatus.Add("PERFECT")
                        OptRationConstraintsViolated.Add("None")

                    ElseIf ConstraintsViolated = "SAFE" Then
                        OptRecipes.Add(New CNCPS_Class_Library.clsRecipe(_OptRation.Recipe, ""))
                        OptTotalDMFed.Add(_OptRation.TotalDMFed)
                        OptRations.Add(New CNCPS_Class_Library.clsRation(_OptRation))
                        OptRationStatus.Add("SAFE")
                        OptRationConstraintsViolated.Add("None")
                    ElseIf ConstraintsViolated = "Failure" Then
                    Else
                        ' The violated-constraint text goes to listeners as well as into
                        ' OptRationConstraintsViolated.
                        RaiseEvent Update(ConstraintsViolated)
                        OptRecipes.Add(New CNCPS_Class_Library.clsRecipe(_OptRation.Recipe, ""))
                        OptTotalDMFed.Add(_OptRation.TotalDMFed)
                        OptRations.Add(New CNCPS_Class_Library.clsRation(_OptRation))
                        OptRationStatus.Add("Imperfect")
                        OptRationConstraintsViolated.Add(ConstraintsViolated)
                    End If
                End If
            End If

            ' Update the progress bar
            progressAmt = progressAmt + CInt(ProgPerSpace / 3)
            RaiseEvent Progress(progressAmt, "Analyzing " & SearchSpaceDesc)

        Next

        Dim curTime As Date
        curTime = Now
        Dim tmSpan As TimeSpan
        ' _StartTime was last set at the start of the final search space, so this span covers only
        ' that space.
        tmSpan = curTime.Subtract(_StartTime)
        _OptTime = tmSpan.TotalMilliseconds / 1000

        ' Update the form
        RaiseEvent Progress(ItemCount - progressAmt + 1000000, "Optimization Complete")
        ' "OK" is raised only after every search space has run without an exception.
        RaiseEvent Update("OK")
    End Sub

    ''' <summary>
    ''' Sets intPerMin to 0 and intPerMax to 500 for the six "(%Rqd)" constraints, leaving their
    ''' user limits and all other constraints alone; it always returns "READY".
    ''' </summary>
    Public Function WidenNCs() As String

        Dim i As Integer
        Dim tmpNC As NutrientConstraint

        For i = 0 To NCs.Count - 1
            tmpNC = NCs(i)
            Select Case tmpNC.Name
                Case "ME (%Rqd)", "MP (%Rqd)", "Pept (%Rqd)", "Rumen-N (%Rqd)", "Met (%Rqd)", "Lys (%Rqd)"
                    tmpNC.intPerMin = 0
                    tmpNC.intPerMax = 500
                    ' Writing the item back keeps the change whether NutrientConstraint is a class
                    ' or a structure; with a structure, tmpNC is only a copy.
                    NCs.Item(i) = tmpNC
            End Select
        Next

        Return "READY"

    End Function

End Class
