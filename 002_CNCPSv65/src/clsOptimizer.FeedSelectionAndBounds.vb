Option Strict Off
Option Explicit On 
Imports NMath
Partial Public Class clsOptimizer


#Region "Class Level Variables"

#End Region

#Region "Public Methods"
#Region "GET/SET Min/Max"
    ''' <summary>
    ''' Walks _FCs in order and, for each selected constraint, scans _Fds for the first clsFeed or
    ''' clsComposite with the same ID; Exit For stops at that first match. Items of other types
    ''' never match, a selected constraint with no matching feed adds nothing, and two selected
    ''' constraints with the same FeedID add that feed twice. The result follows _FCs order, not
    ''' _Fds order, and is empty when nothing is selected.
    ''' </summary>
    Public Function GetSelectedFeeds() As ArrayList
        Dim i As Integer
        Dim n As Integer
        Dim aFeed As CNCPS_Class_Library.clsFeed
        Dim aComp As CNCPS_Class_Library.clsComposite
        Dim feedsUsed As New ArrayList
        Dim FeedConst As FeedConstraint
        For i = 0 To _FCs.Count - 1
            FeedConst = _FCs.Item(i)
            If FeedConst.Selected Then
                For n = 0 To _Fds.Count - 1
                    ' The type test comes before the assignment because _Fds mixes the two
                    ' classes, and each class has its own ID to compare.
                    If TypeOf _Fds.Item(n) Is CNCPS_Class_Library.clsFeed Then
                        aFeed = _Fds.Item(n)
                        If aFeed.ID = FeedConst.FeedID Then
                            feedsUsed.Add(aFeed)
                            Exit For
                        End If
                    ElseIf TypeOf _Fds.Item(n) Is CNCPS_Class_Library.clsComposite Then
                        aComp = _Fds.Item(n)
                        If aComp.ID = FeedConst.FeedID Then
                            feedsUsed.Add(aComp)
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        Return feedsUsed
    End Function

    ''' <summary>
    ''' Same filter as GetSelectedFeeds, but returns the selected FeedConstraint entries themselves
    ''' in _FCs order, so the two lists line up one-to-one whenever every selected constraint finds
    ''' its feed.
    ''' </summary>
    Public Function GetSelectedFCs() As ArrayList
        Dim i As Integer
        Dim aFC As FeedConstraint
        Dim feedsUsed As New ArrayList
        Dim FeedConst As FeedConstraint
        For i = 0 To _FCs.Count - 1
            FeedConst = _FCs.Item(i)
            If FeedConst.Selected Then
                feedsUsed.Add(FeedConst)
            End If
        Next
        Return feedsUsed
    End Function

    ''' <summary>
    ''' Three cases follow from the total of the first, unadjusted solve: inside [Min, Max], below
    ''' Min, or above Max. "OK" also comes back for an unselected constraint. "Wide Constraints"
    ''' comes back only after intPerMin is set to 0 and intPerMax to 500.
    ''' </summary>
    Public Function SetInternalMinMax(ByVal ncType As String) As String
        'This code will attempt to set the internal minimum and maximum so that when solving for all other nutrients the solve
        'does not go appreciably lower or higher than the user set constraint but is also allowed to 'grab' or 'reduce' calculated
        'amounts of desired nutrients.
        'Use - Call to determine the interal constraints to use for the solve.
        'Input - Requires a string ncType
        '                   ncType = "ME"
        '                   ncType = "MP"
        '                   ncType = "Pept"
        '                   ncType = "Rumen-N"
        '                   ncType = "Met"
        '                   ncType = "Lys"
        'Output - Returns "OK" or "Wide Constraints".  Sets the internal constraint values (intPerMin, intPerMax) of the nutrient constraint.

        'temp - Temp variable to store values
        'total - Nutrient value (e.g. amount of Pept) to test in the current solution.  Changed at each iteration
        'step - Step amount to increase (or reduce) each iteration
        'tmin - Minimum desired amount of nutrient.  May be either internal and/or user defined constraint.
        'tmax - Maximum desired amount of nutrient.  May be either internal and/or user defined constraint.
        'loopCount - Number of times the code has looped trying to find a solution.
        'tolMin, tolMax - Tolerance given for total = tmin or total = tmax

        'Check the boolean value of valid solution.  If the current solution is a valid solution then start adjusting the maximum
        'constraint of ME.
        Dim temp As Single
        Dim total As Single
        Dim [step] As Single
        Dim tmin As Single
        Dim tmax As Single
        ' The tolerance bands lie 1% inside the user limits. With Min 100 and Max 200, tolMin is
        ' 101 and tolMax is 198, so a total counts as at the Min anywhere in [100, 101] and as at
        ' the Max anywhere in [198, 200].
        Dim tolMin As Single
        Dim tolMax As Single
        Dim intPerMin As Single
        Dim intPerMax As Single

        ' best is the nutrient total of the first solve. bestMin and bestMax keep the bound found
        ' by the first search of the below-Min or above-Max branch, so the second search can put
        ' it back after using the same field as its probe.
        Dim best As Single
        Dim bestMax As Single
        Dim bestMin As Single
        Dim diffMin As Single
        Dim diffMax As Single
        Dim loopCount As Integer
        Dim oldPerMin As Single
        Dim oldPerMax As Single
        Dim oldBest As Single

        Dim valid As Boolean
        ' Set when a search gives up. It ends every remaining loop and triggers the 0..500 reset
        ' at the end.
        Dim wideC As Boolean
        Dim aNC As NutrientConstraint

        Dim tempNC As NutrientConstraint
        Dim returnMessage As String = ""
        ' Each nutrient name maps to a fixed _NCs slot. The user Min and Max are read from NCs,
        ' while aNC is the constraint whose internal bounds are tuned and stored back in _NCs.
        Select Case ncType
            Case "ME"
                tmin = NCs(1).Min
                tolMin = 1.01 * tmin
                tmax = NCs(1).Max
                tolMax = 0.99 * tmax
                aNC = CType(_NCs.Item(1), NutrientConstraint)
            Case "MP"
                tmin = NCs(2).Min
                tolMin = 1.01 * tmin
                tmax = NCs(2).Max
                tolMax = 0.99 * tmax
                aNC = CType(_NCs.Item(2), NutrientConstraint)
            Case "Pept"
                tmin = NCs(10).Min
                tolMin = 1.01 * tmin
                tmax = NCs(10).Max
                tolMax = 0.99 * tmax
                aNC = CType(_NCs.Item(10), NutrientConstraint)
            Case "Rumen-N"
                tmin = NCs(11).Min
                tolMin = 1.01 * tmin
                tmax = NCs(11).Max
                tolMax = 0.99 * tmax
                aNC = CType(_NCs.Item(11), NutrientConstraint)
            Case "Met"
                tmin = NCs(12).Min
                tolMin = 1.01 * tmin
                tmax = NCs(12).Max
                tolMax = 0.99 * tmax
                aNC = CType(_NCs.Item(12), NutrientConstraint)
            Case "Lys"
                tmin = NCs(13).Min
                tolMin = 1.01 * tmin
                tmax = NCs(13).Max
                tolMax = 0.99 * tmax
                aNC = CType(_NCs.Item(13), NutrientConstraint)
            Case Else
                'Return error
        End Select

        ' An unselected constraint returns before any solve is run, leaving its internal bounds as
        ' they were.
        If aNC.Selected = False Then
            Return "OK"
        End If

        'If no valid solution then adjust the nutrient constraint until a valid solution is found.
        'For the return message the only issue with invalid solutions is that too many feeds have been selected for use and a solution
        'can't be found.  We can make the assumption that this is true regardless of NC so we want to find a constraint that has a valid solution.
        'We will start with the calculated minimum or maximum values.
        'If the constraint is outside the calculated min/max then we will adjust it until the solution is valid.  

        'First get the current "best results".  Then set the internal min/max values so that the nutrient being tested is the same as the internal min/max constraint being used. 
        returnMessage = RunSimplex(BaseRation, False, False)
        ' Only a "Valid Solution Found" result updates total; any other message leaves it at its
        ' initial 0.
        Select Case returnMessage
            Case "Valid Solution Found"
                Select Case ncType
                    Case "ME"
                        total = curTotalME
                    Case "MP"
                        total = curTotalMP
                    Case "Pept"
                        total = curTotalPept
                    Case "Rumen-N"
                        total = curTotalNH3
                    Case "Met"
                        total = curTotalMet
                    Case "Lys"
                        total = curTotalLys
                End Select
        End Select
        ' If the first solve is not valid, best is therefore 0, and any positive Min sends control
        ' to the below-Min branch.
        best = total

        ' -999 marks "not found yet". The first below-Min loop can end only with valid set, which
        ' records bestMin, or with wideC set, which skips the second loop, so the second loop
        ' never restores the -999 mark. The above-Max branch works the same way for bestMax.
        bestMax = -999
        bestMin = -999
        'Determine if the 'best' solution is outside the min or max constraints.
        If best >= tmin And best <= tmax Then
            'The best solution is within the Min Max constraint
            'Now we need to determine what constraint value still provides a 'valid' solution.

            'Start by obtaining the tighest possible constraint that will still provide a valid solution.
            [step] = 10.0#
            ' Inside-range case: three passes find how high intPerMin can go while the solve stays
            ' valid and in range. It climbs in 10s, steps back in 1s, then probes in 1s. The
            ' probe's final value becomes intPerMax, and intPerMin returns to the step-down value.
            valid = True
            ' loopCount caps the climb at 51 solves; when the cap is hit, intPerMin is put back to
            ' its value on entry.
            loopCount = 0
            oldPerMin = aNC.intPerMin
            oldPerMax = aNC.intPerMax
            'Begin with the constraint amount set to the minimum.  Increase the constraint by step (previously defined) until a valid solution cannot be found.
            'Then decrease the constraint by step + 10% until a valid solution can be found.
            Do While valid = True And loopCount <= 50
                ' Each pass tests the current bound and then raises it, so the loop overshoots the
                ' first failing value by one step. Starting at 50, with 50, 60 and 70 passing and
                ' 80 failing, the loop exits with intPerMin at 90.
                returnMessage = RunSimplex(BaseRation, False, False)
                Select Case ncType
                    Case "ME"
                        total = curTotalME
                    Case "MP"
                        total = curTotalMP
                    Case "Pept"
                        total = curTotalPept
                    Case "Rumen-N"
                        total = curTotalNH3
                    Case "Met"
                        total = curTotalMet
                    Case "Lys"
                        total = curTotalLys
                End Select
                Select Case returnMessage
                    Case "Valid Solution Found"
                        ' Valid here means the solver succeeded and the total lies inside the user
                        ' Min and Max, not merely that a solution exists.
                        If total >= tmin And total <= tmax Then
                            valid = True
                        Else
                            valid = False
                        End If
                    Case Else
                        valid = False
                End Select
                aNC.intPerMin += [step]
                loopCount += 1
                If loopCount > 50 Then
                    aNC.intPerMin = oldPerMin
                End If
                ' Stores aNC back in its slot so _NCs holds the changed bound before the next
                ' solve; the same write-back follows every bound change below.
                Select Case ncType
                    Case "ME"
                        _NCs(1) = aNC
                    Case "MP"
                        _NCs(2) = aNC
                    Case "Pept"
                        _NCs(10) = aNC
                    Case "Rumen-N"
                        _NCs(11) = aNC
                    Case "Met"
                        _NCs(12) = aNC
                    Case "Lys"
                        _NCs(13) = aNC
                End Select
            Loop

            ' The two are equal only when the 51-pass cap restored oldPerMin; the step-down is
            ' then skipped and the probe starts from the original value.
            If aNC.intPerMin <> oldPerMin Then
                ' -10 * 10 / 100 gives -1, so the step-down moves in 1s. From 90 in the example,
                ' it lowers intPerMin until a solve is valid and in range, say at 74, and stops
                ' there without moving further.
                [step] = -10 * [step] / 100
                valid = False
                Do While valid = False
                    returnMessage = RunSimplex(BaseRation, False, False)
                    Select Case ncType
                        Case "ME"
                            total = curTotalME
                        Case "MP"
                            total = curTotalMP
                        Case "Pept"
                            total = curTotalPept
                        Case "Rumen-N"
                            total = curTotalNH3
                        Case "Met"
                            total = curTotalMet
                        Case "Lys"
                            total = curTotalLys
                    End Select
                    Select Case returnMessage
                        Case "Valid Solution Found"
                            If total >= tmin And total <= tmax Then
                                valid = True
                            Else
                                valid = False
                                aNC.intPerMin += [step]
                            End If
                        Case Else
                            valid = False
                            aNC.intPerMin += [step]
                    End Select
                    ' A negative bound is clamped to 0 and accepted, which ends the step-down
                    ' without a solve at 0.
                    If aNC.intPerMin < 0 Then
                        aNC.intPerMin = 0
                        valid = True
                    End If
                    Select Case ncType
                        Case "ME"
                            _NCs(1) = aNC
                        Case "MP"
                            _NCs(2) = aNC
                        Case "Pept"
                            _NCs(10) = aNC
                        Case "Rumen-N"
                            _NCs(11) = aNC
                        Case "Met"
                            _NCs(12) = aNC
                        Case "Lys"
                            _NCs(13) = aNC
                    End Select
                Loop
            End If

            ' Saved because the probe below reuses aNC.intPerMin to search for the upper bound.
            intPerMin = aNC.intPerMin
            [step] = 1.0#
            valid = True
            loopCount = 0
            ' Probe in 1s. A valid in-range solve raises the bound by 1. A valid out-of-range
            ' solve applies -2 and then +1, a net -1. A failed solve does the same. From 74,
            ' with 75 to 77 passing and 78 feasible but out of range, the loop ends at 77.
            ' loopCount caps the probe at 51 solves; when the cap is hit, the probe value is put
            ' back to the internal max on entry.
            Do While valid = True And loopCount <= 50
                returnMessage = RunSimplex(BaseRation, False, False)
                Select Case ncType
                    Case "ME"
                        total = curTotalME
                    Case "MP"
                        total = curTotalMP
                    Case "Pept"
                        total = curTotalPept
                    Case "Rumen-N"
                        total = curTotalNH3
                    Case "Met"
                        total = curTotalMet
                    Case "Lys"
                        total = curTotalLys
                End Select
                Select Case returnMessage
                    Case "Valid Solution Found"
                        If total >= tmin And total <= tmax Then
                            valid = True
                        Else
                            valid = False
                            aNC.intPerMin = aNC.intPerMin - 2 * [step]
                        End If
                    Case Else
                        valid = False
                        aNC.intPerMin = aNC.intPerMin - 2 * [step]
                End Select
                aNC.intPerMin = aNC.intPerMin + [step]
                loopCount += 1
                If loopCount > 50 Then
                    aNC.intPerMin = oldPerMax
                End If
                Select Case ncType
                    Case "ME"
                        _NCs(1) = aNC
                    Case "MP"
                        _NCs(2) = aNC
                    Case "Pept"
                        _NCs(10) = aNC
                    Case "Rumen-N"
                        _NCs(11) = aNC
                    Case "Met"
                        _NCs(12) = aNC
                    Case "Lys"
                        _NCs(13) = aNC
                End Select
            Loop
            ' The probed value becomes the internal max and the step-down value the internal min,
            ' giving 74..77 in the example.
            aNC.intPerMax = aNC.intPerMin
            aNC.intPerMin = intPerMin
            Select Case ncType
                Case "ME"
                    _NCs(1) = aNC
                Case "MP"
                    _NCs(2) = aNC
                Case "Pept"
                    _NCs(10) = aNC
                Case "Rumen-N"
                    _NCs(11) = aNC
                Case "Met"
                    _NCs(12) = aNC
                Case "Lys"
                    _NCs(13) = aNC
            End Select
        ElseIf best < tmin Then
            'The best solution is below the Min constraint
            [step] = 10.0#
            ' Below-Min case: intPerMin is raised from its current value until the total lands in
            ' [tmin, tolMin]. Each overshoot reverses the step and cuts it to a tenth, so the step
            ' runs 10, -1, 0.1, -0.01.
            valid = False
            Do While valid = False And Not wideC
                returnMessage = RunSimplex(BaseRation, False, False)
                Select Case ncType
                    Case "ME"
                        total = curTotalME
                    Case "MP"
                        total = curTotalMP
                    Case "Pept"
                        total = curTotalPept
                    Case "Rumen-N"
                        total = curTotalNH3
                    Case "Met"
                        total = curTotalMet
                    Case "Lys"
                        total = curTotalLys
                End Select
                'Check if run produced a valid solution
                Select Case returnMessage
                    Case "Valid Solution Found"
                        'Even if a valid solution is produced we shouldn't just stop becuase we haven't necessarily found the final value to use.
                        'Instead we should keep going in steps of 10% until the total is below the minimum and then come back up in lower steps.
                        If total >= tmin And total <= tolMin Then
                            'If the value is within the min max range then we are done
                            valid = True
                        ElseIf total > tolMin And [step] > 0 Then
                            [step] = [step] * -0.1
                            'Going too high, start back down in step amount
                        ElseIf total < tmin And [step] < 0 Then
                            'We are going too low with too large of a step.  Reset the step to 10% and back up
                            [step] = [step] * -0.1
                        ElseIf Math.Abs([step]) < 0.1 Then
                            ' Reached when the step has shrunk to 0.01 or less and the total is
                            ' still outside the band while the step already points toward it; the
                            ' search then gives up.
                            wideC = True
                        ElseIf aNC.intPerMin > 250 Then
                            'This is another area to fix.  We want to find the lowest min that still provides a solution but if we haven't solved yet
                            'and it is at the lower range we don't want infinite looping.  Therefore, arbitrarily limit runs to 250 permin
                            wideC = True
                        End If
                    Case Else
                        'No solution was found.  Therefore, increment in steps until a solution is found.  However, if a solution cannot be found by
                        'a value of >= 500 then just set the min to 500 and return a wide constraint is required message.
                        If aNC.intPerMin >= 500 Then
                            ' Failed solves keep moving intPerMin by the current step; once it is
                            ' 500 or more, the search gives up.
                            wideC = True
                        End If
                End Select
                'Only update minimum if a reduction does not work.
                If Not valid Then
                    ' The bound moves only while the result is unaccepted. When wideC is set in
                    ' the same pass it still moves once, but the final reset overwrites it.
                    aNC.intPerMin += [step]
                Else
                    ' The accepted internal min is kept here because the second search borrows
                    ' aNC.intPerMin as its probe.
                    bestMin = CType(aNC.intPerMin, Single)
                End If
                Select Case ncType
                    Case "ME"
                        _NCs(1) = aNC
                    Case "MP"
                        _NCs(2) = aNC
                    Case "Pept"
                        _NCs(10) = aNC
                    Case "Rumen-N"
                        _NCs(11) = aNC
                    Case "Met"
                        _NCs(12) = aNC
                    Case "Lys"
                        _NCs(13) = aNC
                End Select
            Loop
            'Now that the minimum is the new 'best' solution we want to see how much we can increase the target nutrient in order to see how low we can allow other nutrients to go.
            'To do this we will increase ME in steps of 1 less than the user set minimum ME.
            diffMin = aNC.perMin - aNC.intPerMin
            ' Second search: intPerMin rises 0.5 at a time from the accepted min. It stops when
            ' the total reaches [tolMax, tmax] or passes tmax, when a solve repeats the previous
            ' total, or when a solve fails. The value reached becomes intPerMax, and intPerMin
            ' goes back to bestMin.
            [step] = 0.5
            valid = False
            ' oldBest holds the previous total so a plateau, where raising the bound no longer
            ' changes the total, ends the search; -999 keeps the first pass from matching.
            oldBest = -999
            Do While valid = False And Not wideC
                returnMessage = RunSimplex(BaseRation, False, False)
                Select Case ncType
                    Case "ME"
                        total = curTotalME
                    Case "MP"
                        total = curTotalMP
                    Case "Pept"
                        total = curTotalPept
                    Case "Rumen-N"
                        total = curTotalNH3
                    Case "Met"
                        total = curTotalMet
                    Case "Lys"
                        total = curTotalLys
                End Select
                Select Case returnMessage
                    Case "Valid Solution Found"
                        If total >= tolMax And total <= tmax Then
                            valid = True
                        ElseIf total > tmax Then
                            valid = True
                            'Found the maximum so set it and exit loop
                        ElseIf total = oldBest Then
                            valid = True
                            'We have found a max and min that are somehow an infinate solution so let's just stick with the min and not grab min for this solution.
                            aNC.intPerMin = aNC.perMax - diffMin
                            'We have another issue of sticky min.  Need one for max
                        End If
                    Case Else
                        valid = True
                        ' A failed solve undoes the last 0.5 raise, so the stored max is the last
                        ' value that solved.
                        aNC.intPerMin = aNC.intPerMin - [step]
                    'Not valid so stop moving down
                    'reduce step amount
                End Select
                If Not valid Then
                    aNC.intPerMin += [step]
                    oldBest = CType(total, Single)
                Else
                    ' Example: with bestMin 60, rising totals below tolMax at 60 and 60.5, and a
                    ' failed solve at 61, 61 - 0.5 gives intPerMax 60.5 and intPerMin returns to
                    ' 60.
                    aNC.intPerMax = aNC.intPerMin
                    aNC.intPerMin = bestMin
                End If
                Select Case ncType
                    Case "ME"
                        _NCs(1) = aNC
                    Case "MP"
                        _NCs(2) = aNC
                    Case "Pept"
                        _NCs(10) = aNC
                    Case "Rumen-N"
                        _NCs(11) = aNC
                    Case "Met"
                        _NCs(12) = aNC
                    Case "Lys"
                        _NCs(13) = aNC
                End Select
            Loop
        Else
            'the best solution is above the Max constraint
            [step] = -100.0#
            ' Above-Max case mirrors the below-Min one on intPerMax. It starts by lowering the
            ' bound 100 at a time toward [tolMax, tmax], and each overshoot reverses the step and
            ' cuts it to a tenth: -100, 10, -1, 0.1, -0.01.
            valid = False
            Do While valid = False And Not wideC
                returnMessage = RunSimplex(BaseRation, False, False)
                Select Case ncType
                    Case "ME"
                        total = curTotalME
                    Case "MP"
                        total = curTotalMP
                    Case "Pept"
                        total = curTotalPept
                    Case "Rumen-N"
                        total = curTotalNH3
                    Case "Met"
                        total = curTotalMet
                    Case "Lys"
                        total = curTotalLys
                End Select
                'Check if run produced a valid solution
                Select Case returnMessage
                    Case "Valid Solution Found"
                        'Even if a valid solution is produced we shouldn't just stop becuase we haven't necessarily found the final value to use.
                        'Instead we should keep going in steps of 10% until the total is below the minimum and then come back up in lower steps.
                        If total >= tolMax And total <= tmax Then
                            'If the value is within the min max range then we are done
                            valid = True
                        ElseIf total < tolMax And [step] < 0 Then
                            'Going below user min.  Go back up but at 10% step amount
                            [step] = [step] * -0.1
                        ElseIf total > tmax And [step] > 0 Then
                            'Too big a step and going off target.  Reduce to 10% of step and back down.
                            [step] = [step] * -0.1
                        ElseIf Math.Abs([step]) < 0.1 Then
                            'At 10% steps.  Since solution is not found then we have at least a large constraint range so we will set the min value to
                            'the min value only.                            
                            wideC = True
                        ElseIf aNC.intPerMax < 10 Then
                            'Arbitrarily largePositve to find a solution but if none found then return a wide constraint.
                            wideC = True
                        End If
                    Case Else
                        'No solution was found.  Therefore, decrement in steps until a solution is found.  However, if a solution cannot be found by
                        'a value of =< 10 then just set the minimum to the intPerMax value.
                        If aNC.intPerMax <= 10 Then
                            ' Failed solves keep moving intPerMax by the current step; once it is
                            ' 10 or less, the search gives up.
                            wideC = True
                        End If
                End Select
                'Only update maximum if a reduction does not work.
                If Not valid Then
                    aNC.intPerMax += [step]
                Else
                    ' The accepted internal max is kept here because the second search borrows
                    ' aNC.intPerMax as its probe.
                    bestMax = CType(aNC.intPerMax, Single)
                End If
                Select Case ncType
                    Case "ME"
                        _NCs(1) = aNC
                    Case "MP"
                        _NCs(2) = aNC
                    Case "Pept"
                        _NCs(10) = aNC
                    Case "Rumen-N"
                        _NCs(11) = aNC
                    Case "Met"
                        _NCs(12) = aNC
                    Case "Lys"
                        _NCs(13) = aNC
                End Select
            Loop
            'Find the most that ME can be reduced before the next nutrient can be grabbed or satisfied.
            diffMax = aNC.perMax - aNC.intPerMax
            ' Second search: intPerMax drops 0.5 at a time. It stops when the total reaches [tmin,
            ' tolMin] or falls below tmin, when a solve repeats the previous total, or when a
            ' solve fails. The value reached becomes intPerMin, and intPerMax returns to bestMax.
            [step] = -0.5
            valid = False
            oldBest = -999
            Do While valid = False And Not wideC
                returnMessage = RunSimplex(BaseRation, False, False)
                Select Case ncType
                    Case "ME"
                        total = curTotalME
                    Case "MP"
                        total = curTotalMP
                    Case "Pept"
                        total = curTotalPept
                    Case "Rumen-N"
                        total = curTotalNH3
                    Case "Met"
                        total = curTotalMet
                    Case "Lys"
                        total = curTotalLys
                End Select
                Select Case returnMessage
                    Case "Valid Solution Found"
                        If total >= tmin And total <= tolMin Then
                            valid = True
                        ElseIf total < tmin Then
                            valid = True
                            'Found the minimum so set it and exit loop
                        ElseIf total = oldBest Then
                            valid = True
                            'We have found a min and max that are somehow an infinate solution so let's just stick with the max and not grab max for this solution.
                            aNC.intPerMax = aNC.perMin - diffMax
                            'We have another issue of sticky ME for min.  Need one for max
                        End If
                    Case Else
                        valid = True
                        ' Subtracting the negative step raises the bound back to the last value
                        ' that solved.
                        aNC.intPerMax = aNC.intPerMax - [step]
                        'Not valid so stop moving down
                        'reduce step amount
                End Select
                If Not valid Then
                    aNC.intPerMax += [step]
                    oldBest = CType(total, Single)
                Else
                    aNC.intPerMin = aNC.intPerMax
                    aNC.intPerMax = bestMax
                End If
                Select Case ncType
                    Case "ME"
                        _NCs(1) = aNC
                    Case "MP"
                        _NCs(2) = aNC
                    Case "Pept"
                        _NCs(10) = aNC
                    Case "Rumen-N"
                        _NCs(11) = aNC
                    Case "Met"
                        _NCs(12) = aNC
                    Case "Lys"
                        _NCs(13) = aNC
                End Select
            Loop
        End If

        ' Only the below-Min and above-Max searches set wideC, so the inside-range case always
        ' returns "OK". A give-up discards any partial bounds in favour of 0..500.
        If wideC Then
            aNC.intPerMin = 0
            aNC.intPerMax = 500
            Select Case ncType
                Case "ME"
                    _NCs(1) = aNC
                Case "MP"
                    _NCs(2) = aNC
                Case "Pept"
                    _NCs(10) = aNC
                Case "Rumen-N"
                    _NCs(11) = aNC
                Case "Met"
                    _NCs(12) = aNC
                Case "Lys"
                    _NCs(13) = aNC
            End Select
            Return "Wide Constraints"
        Else
            Return "OK"
        End If

    End Function
#End Region

#End Region

End Class
