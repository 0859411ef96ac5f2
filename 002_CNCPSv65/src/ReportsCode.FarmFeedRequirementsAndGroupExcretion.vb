Option Strict Off
Option Explicit On

Imports C1.C1Preview

Partial Module ReportsCode

    ''' <summary>
    ''' Builds the feed-requirements table from every location's cattle groups in Farm. It runs
    ''' three passes: it counts animals, it sums each feed's amount across groups, and it averages
    ''' recipe costs. It then writes the cells. TimeIncr must be "per Day", "per Month", "per Year"
    ''' or "per Cycle", and FeedBasis must be "DM Basis" or "As-Fed Basis"; any other text leaves
    ''' the matching label or value blank. Doc is not read here.
    ''' </summary>
    Public Function FarmFeedReqsReportTable(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal TimeIncr As String, ByVal perKG_Basis As Boolean, ByVal FeedBasis As String) As C1.C1Preview.RenderTable
        Dim FeedReqsTbl As New C1.C1Preview.RenderTable
        Dim CostPerYr As Single
        Dim NoCost As Boolean
        Dim FeedID As String
        Dim locName As String
        Dim days_incr As Integer
        Dim NProd_Loc As Single
        Dim NPur_Loc As Single
        Dim TDM, TAF As Single
        Dim nFeeds As Integer = Farm.Feeds.Count
        Dim nLocs As Integer = Farm.Locations.Count
        Dim Feeds As New ArrayList
        Dim locs As New ArrayList
        Dim Ms As New ArrayList
        ' VB array bounds are upper limits, so these hold nFeeds + 1 slots; only indexes 0 to
        ' nFeeds - 1 are filled, matching the feed loop below.
        Dim NProds(nFeeds) As Single
        Dim NPurs(nFeeds) As Single
        ' Despite their names, these two lists receive each listed feed's summed dry-matter and
        ' as-fed amounts. They stay parallel by index to Feeds.
        Dim AvgPricesDM As New ArrayList
        Dim AvgPricesAF As New ArrayList
        Dim TotProd As Single = 0
        Dim TotPur As Single = 0
        Dim FeedsLabelled As New ArrayList
        Dim totalAnimals As Integer = 0
        Dim GroupCosts As ArrayList
        Dim GroupCostsPerDM As ArrayList
        Dim GroupCostsPerAF As ArrayList
        Dim CattleName As String
        Dim locNames As ArrayList
        Dim c, r, c1 As Integer

        Dim CostOnDM As Single
        Dim SD_CostOnDM As Single
        Dim SD_CostOnAF As Single
        Dim CostOnDMS As String
        Dim CostOnAFS As String
        Dim TotalCostS As String
        Dim FeedUnits As String
        Dim Title As String
        Dim Counter As Integer
        Dim Counter1 As Integer

        ' The head count is summed over every group in every location, whether or not the group
        ' has a recipe, and is shown in row 1 of the table.
        For Counter = 0 To nLocs - 1 Step 1
            locName = Farm.LocationNames(Counter)
            If Farm.Locations(locName).CattleNames.Count > 0 Then
                For Counter1 = 0 To Farm.Locations(locName).CattleNames.Count - 1 Step 1
                    CattleName = Farm.Locations(locName).CattleNames(Counter1)
                    totalAnimals += Farm.Locations(locName).Cattle(CattleName).NumAnimals
                Next Counter1
            End If
        Next Counter

        locNames = New ArrayList
        For c = 0 To nFeeds - 1
            FeedID = Farm.FeedIDs(c)

            NProds(c) = 0 ' Production require
            NPurs(c) = 0 ' Purchase require
            ' CostPerYr is set from the feed's BasePrice here, but it is reset to zero before any
            ' cost is accumulated, so this value does not reach the table.
            If TypeOf (Farm.Feeds(FeedID)) Is CNCPS_Class_Library.clsFeed Then
                CostPerYr = CType(Farm.Feeds(FeedID), CNCPS_Class_Library.clsFeed).BasePrice
            ElseIf TypeOf Farm.Feeds(FeedID) Is CNCPS_Class_Library.clsComposite Then
                CostPerYr = CType(Farm.Feeds(FeedID), CNCPS_Class_Library.clsComposite).BasePrice
            End If

            ' NoCost stays True unless at least one group feeds a positive dry-matter amount of
            ' this feed; only those feeds get a row.
            NoCost = True

            For Counter = 0 To nLocs - 1 Step 1
                locName = Farm.LocationNames(Counter)
                If Farm.Locations(locName).CattleNames.Count > 0 Then
                    For Counter1 = 0 To Farm.Locations(locName).CattleNames.Count - 1 Step 1
                        CattleName = Farm.Locations(locName).CattleNames(Counter1)
                        ' TDM is the group's total dry matter fed per animal per day. The recipe
                        ' turns it into this feed's dry-matter share (Get_DMamt) and its as-fed
                        ' share (Get_AFamt).
                        TDM = Farm.Locations(locName).Cattle(CattleName).TotalDMFed

                        ' Both amounts are reset for each group, so a group with no recipe, or
                        ' whose recipe lacks this feed, adds zero.
                        NProd_Loc = 0
                        NPur_Loc = 0

                        If Farm.Locations(locName).Cattle(CattleName).Recipe IsNot Nothing Then
                            TAF = Farm.Locations(locName).Cattle(CattleName).Recipe.Get_TotalAsFed(TDM)
                            If Farm.Locations(locName).Cattle(CattleName).Recipe.Feeds(FeedID) IsNot Nothing Then
                                NProd_Loc = Farm.Locations(locName).Cattle(CattleName).Recipe.Get_DMamt(FeedID, TDM)
                                NPur_Loc = Farm.Locations(locName).Cattle(CattleName).Recipe.Get_AFamt(FeedID, TDM)
                            End If
                        End If
                        ' The test runs before scaling by days and head count, so the feed is
                        ' listed even when those factors later make its total zero.
                        If NProd_Loc > 0 Then
                            NoCost = False
                        End If
                        ' days_incr is declared without an initial value, so an unmatched TimeIncr
                        ' leaves it at 0 for the first group, or at the previous group's value
                        ' after that. "per Cycle" takes each group's own DaysInCycle.
                        Select Case TimeIncr
                            Case "per Day"
                                days_incr = 1
                            Case "per Month"
                                days_incr = 30
                            Case "per Year"
                                days_incr = 365
                            Case "per Cycle"
                                days_incr = Farm.Locations(locName).Cattle(CattleName).DaysInCycle
                        End Select
                        ' Scales to the whole group over the period. For example, 2.5 per animal
                        ' per day × 30 days × 40 animals gives 3000 "per Month".
                        NProd_Loc = NProd_Loc * days_incr * Farm.Locations(locName).Cattle(CattleName).NumAnimals
                        NPur_Loc = NPur_Loc * days_incr * Farm.Locations(locName).Cattle(CattleName).NumAnimals
                        If perKG_Basis = True Then
                            NProd_Loc = ConversionFunctions.DisplayWeight(NProd_Loc)
                            NPur_Loc = ConversionFunctions.DisplayWeight(NPur_Loc)
                        Else
                            ' The amount is divided by 1000 before DisplayTon, so the ton columns
                            ' carry thousandths of the recipe unit. DisplayWeight receives the
                            ' full amount instead.
                            NProd_Loc = ConversionFunctions.DisplayTon(NProd_Loc / 1000)
                            NPur_Loc = ConversionFunctions.DisplayTon(NPur_Loc / 1000)
                        End If

                        ' The totals are kept after conversion, so TotProd and TotPur are already
                        ' in display units and are not converted again when printed.
                        NProds(c) += NProd_Loc
                        NPurs(c) += NPur_Loc
                        TotProd += NProd_Loc
                        TotPur += NPur_Loc
                    Next Counter1
                End If
            Next Counter
            ' Feeds, FeedsLabelled and both amount lists are appended together, so the same index
            ' always refers to the same feed.
            If NoCost = False Then
                Feeds.Add(FeedID)
                FeedsLabelled.Add(FeedID)
                AvgPricesDM.Add(NProds(c))
                AvgPricesAF.Add(NPurs(c))
            End If
        Next c
        CostOnDM = 0
        SD_CostOnDM = 0
        SD_CostOnAF = 0
        CostPerYr = 0

        GroupCosts = New ArrayList
        GroupCostsPerDM = New ArrayList
        GroupCostsPerAF = New ArrayList
        CostPerYr = 0

        ' This second pass over the groups gathers cost figures only for groups that have a
        ' recipe; groups without one add nothing to the averages.
        For Counter = 0 To nLocs - 1 Step 1
            locName = Farm.LocationNames(Counter)
            If Farm.Locations(locName).CattleNames.Count > 0 Then
                For Counter1 = 0 To Farm.Locations(locName).CattleNames.Count - 1 Step 1
                    CattleName = Farm.Locations(locName).CattleNames(Counter1)
                    CostOnDM = 0
                    SD_CostOnDM = 0
                    SD_CostOnAF = 0
                    If Farm.Locations(locName).Cattle(CattleName).Recipe IsNot Nothing Then
                        TDM = Farm.Locations(locName).Cattle(CattleName).TotalDMFed
                        TAF = Farm.Locations(locName).Cattle(CattleName).Recipe.Get_TotalAsFed(TDM)
                        ' With Option Strict Off, the string returned by Format is converted back
                        ' to Single. The cost is therefore rounded to two decimals: 3.456 becomes
                        ' "3.46", then 3.46.
                        CostOnDM = Format(Farm.Locations(locName).Cattle(CattleName).Recipe.TotalCost(TDM), "0.00")
                        ' Cost per displayed unit of dry matter, and on the next line per
                        ' displayed unit of as-fed feed. Both divide the same daily recipe cost by
                        ' the converted weight.
                        SD_CostOnDM = Farm.Locations(locName).Cattle(CattleName).Recipe.TotalCost(TDM) / ConversionFunctions.DisplayWeight(TDM)
                        SD_CostOnAF = Farm.Locations(locName).Cattle(CattleName).Recipe.TotalCost(TDM) / ConversionFunctions.DisplayWeight(TAF)


                        ' Each group's figures are added once per animal, so the averages below
                        ' are weighted by head count. For example, 10 head at 3.00 and 30 head at
                        ' 5.00 give 40 entries averaging (30 + 150) / 40 = 4.50.
                        For r = 0 To Farm.Locations(locName).Cattle(CattleName).NumAnimals - 1 Step 1
                            GroupCosts.Add(CostOnDM)
                            GroupCostsPerDM.Add(SD_CostOnDM)
                            GroupCostsPerAF.Add(SD_CostOnAF)
                        Next r

                        Select Case TimeIncr
                            Case "per Day"
                                days_incr = 1
                            Case "per Month"
                                days_incr = 30
                            Case "per Year"
                                days_incr = 365
                            Case "per Cycle"
                                days_incr = Farm.Locations(locName).Cattle(CattleName).DaysInCycle
                        End Select
                        ' CostPerYr now holds the total recipe cost for all animals over the
                        ' chosen increment (day, month, year or cycle), not necessarily a year.
                        CostPerYr += Farm.Locations(locName).Cattle(CattleName).Recipe.TotalCost(TDM) * Farm.Locations(locName).Cattle(CattleName).NumAnimals * days_incr
                    End If
                Next Counter1
            End If
        Next Counter

        Dim SDevDM, SDevAF, AvgCost As Single

        SDevDM = 0
        SDevAF = 0
        AvgCost = 0

        ' SDevDM sums per-head costs, SDevAF sums cost per dry-matter unit, and AvgCost sums cost
        ' per as-fed unit. All three lists have the same length.
        For Counter = 0 To GroupCosts.Count - 1 Step 1
            SDevDM = SDevDM + CSng(GroupCosts(Counter))
            SDevAF = SDevAF + CSng(GroupCostsPerDM(Counter))
            AvgCost = AvgCost + CSng(GroupCostsPerAF(Counter))
        Next Counter

        ' If no group has a recipe, the count is zero. VB's "/" is floating-point division, so the
        ' result is NaN and no exception is raised.
        CostOnDMS = Format((SDevDM / GroupCosts.Count), "0.00")
        ' FeedBasis decides whether CostOnAFS holds the dry-matter or the as-fed average. For any
        ' other value it stays Nothing.
        If FeedBasis = "DM Basis" Then
            CostOnAFS = Format((SDevAF / GroupCostsPerDM.Count), "0.00")
        ElseIf FeedBasis = "As-Fed Basis" Then
            CostOnAFS = Format((AvgCost / GroupCostsPerAF.Count), "0.00")
        End If

        TotalCostS = Format(CostPerYr, "0.00")

        ' Builds the column header, for example "kg/Month (DM)" or "Tons/Cycle (As-Fed)". The unit
        ' depends on both Settings.Metric and perKG_Basis.
        If Settings.Metric = True Then
            If perKG_Basis Then
                FeedUnits = "kg/"
            Else
                FeedUnits = "MT/"
            End If
        Else
            If perKG_Basis Then
                FeedUnits = "lbs/"
            Else
                FeedUnits = "Tons/"
            End If
        End If

        Select Case TimeIncr
            Case "per Day"
                FeedUnits = FeedUnits & "Day"
            Case "per Month"
                FeedUnits = FeedUnits & "Month"
            Case "per Year"
                FeedUnits = FeedUnits & "Year"
            Case "per Cycle"
                FeedUnits = FeedUnits & "Cycle"
        End Select

        If FeedBasis = "DM Basis" Then
            FeedUnits = FeedUnits & " (DM)"
        ElseIf FeedBasis = "As-Fed Basis" Then
            FeedUnits = FeedUnits & " (As-Fed)"
        End If

        With FeedReqsTbl
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            Dim h As Single

            'Feed Name
            r = 0 : c = 0

            ' Rows 0–3 are reserved for the farm name, the animal count, a blank row and the unit
            ' header. Feed names start at row 4.
            r = 3
            For Counter = 0 To Feeds.Count - 1 Step 1
                r += 1
                .Cells(r, 0).Text = Feeds.Item(Counter)
            Next Counter

            'Production
            r = 3
            ' The unit label sits in row 3 of column 1, directly above the amounts it describes.
            .Cells(r, 1).Text = FeedUnits
            For Counter = 0 To Feeds.Count - 1 Step 1
                r += 1
                c = 0
                c += 1
                ' Only one basis is shown. Column 1 takes the dry-matter or the as-fed list, at
                ' the same index as the feed name in column 0.
                If FeedBasis = "DM Basis" Then
                    .Cells(r, c).Text = Format(AvgPricesDM.Item(Counter), "0.00")
                ElseIf FeedBasis = "As-Fed Basis" Then
                    .Cells(r, c).Text = Format(AvgPricesAF.Item(Counter), "0.00")
                End If
            Next Counter


            ' Skips one blank row after the last feed. With 3 feeds the names fill rows 4–6, row 7
            ' is blank and the total goes in row 8.
            r = r + 2 : c = 0
            Title = ""
            ' The total label is built the same way as the column header but prefixed with
            ' "Total". The DM variant reads "(DM Fed)".
            If perKG_Basis = True Then
                If Settings.Metric = True Then
                    Title = "Total kg/"
                Else
                    Title = "Total lbs/"
                End If
            Else
                If Settings.Metric = True Then
                    Title = "Total MT/"
                Else
                    Title = "Total Tons/"
                End If
            End If
            Select Case TimeIncr
                Case "per Day"
                    Title = Title & "Day "
                Case "per Month"
                    Title = Title & "Month "
                Case "per Year"
                    Title = Title & "Year "
                Case "per Cycle"
                    Title = Title & "Cycle "
            End Select
            If FeedBasis = "DM Basis" Then
                Title = Title & "(DM Fed)"
            ElseIf FeedBasis = "As-Fed Basis" Then
                Title = Title & "(As-Fed)"
            End If

            .Cells(r, 0).Text = Title
            ' Totals are printed with two decimals for kg or lbs and one decimal for tons, while
            ' the per-feed rows always use two.
            If FeedBasis = "DM Basis" Then
                If perKG_Basis Then
                    .Cells(r, 1).Text = Format(TotProd, "0.00")
                Else
                    .Cells(r, 1).Text = Format(TotProd, "0.0")
                End If
            ElseIf FeedBasis = "As-Fed Basis" Then
                If perKG_Basis Then
                    .Cells(r, 1).Text = Format(TotPur, "0.00")
                Else
                    .Cells(r, 1).Text = Format(TotPur, "0.0")
                End If
            End If

            ' The header cells are written after the body. The layout loops that follow read
            ' .Cols.Count and .Rows.Count, so they must run after every cell write.
            .Cells(0, 1).Text = Farm.Name
            .Cells(1, 0).Text = "# Animals"
            .Cells(1, 1).Text = totalAnimals

            For c1 = 0 To .Cols.Count - 1 Step 1
                .Cols(c1).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(c1).Style.TextAlignVert = AlignVertEnum.Center
            Next c1

            h = 0
            ' Every row gets a fixed 0.5 cm height, and the table height is their sum. For
            ' example, 9 rows give 4.5 cm.
            For r = 0 To .Rows.Count - 1
                .Rows(r).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
                h = h + 0.5
            Next r

            ' The 22 cm width equals the two column widths set below, 12 cm plus 10 cm.
            .Width = New C1.C1Preview.Unit(22, UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(h, UnitTypeEnum.Cm)

            .Cols(0).Width = New C1.C1Preview.Unit(12, UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(10, UnitTypeEnum.Cm)

            .Style.GridLines.All = New LineDef(Color.Black)
        End With 'FeedReqsTbl
        Return FeedReqsTbl
    End Function
    ''' <summary>
    ''' Builds the manure-and-nutrient table, with one row per entry in Groups plus a total row.
    ''' Each entry's ToString must read "location.cattle", because the text before the first dot
    ''' picks the location and the text after it picks the group. Doc is not read.
    ''' </summary>
    Public Function GroupExcretionReportTable(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal Groups As System.Collections.ArrayList, ByVal TimeIncr As String, ByVal perKG_Basis As Boolean) As C1.C1Preview.RenderTable
        Dim GrpRptTbl As New C1.C1Preview.RenderTable
        Dim nG As Integer = Groups.Count
        ' Starting at 1 means an unmatched TimeIncr reports per-day values for the first group.
        ' Later groups keep whatever the previous group set.
        Dim days_incr As Integer = 1
        Dim unitlabel As String
        Dim locNames As New ArrayList
        Dim CattleIDs As New ArrayList
        Dim cs As CNCPS_Class_Library.clsCattle

        Dim TotFeces, TotManure, TotMUN, TotFecalN, TotUrineN, TotManureN, TotFMP, TotUrineP, TotManureP As Single
        Dim Counter As Integer


        Dim rowHeight As Single
        Dim rowHt As Integer
        Dim ls() As String
        If Groups.Count > 0 Then
            For Counter = 0 To Groups.Count - 1 Step 1
                ' Splitting on "." with no dot present leaves ls with one element, so ls(1)
                ' throws. Any text after a second dot is ignored.
                ls = Groups.Item(Counter).ToString.Split(".")
                locNames.Add(ls(0))
                CattleIDs.Add(ls(1))
            Next Counter
        End If

        With GrpRptTbl
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            Dim r, c As Integer
            If perKG_Basis = True Then
                If Settings.Metric = True Then
                    unitlabel = "Total kg"
                Else
                    unitlabel = "Total lbs"
                End If
            Else
                If Settings.Metric = True Then
                    unitlabel = "Total MT"
                Else
                    unitlabel = "Total Tons"
                End If
            End If

            ' Column 0 holds the group name, columns 1–2 hold the animal count and days, and
            ' columns 3–11 hold the nine excretion measures.
            .Cells(0, 0).Text = "Group"
            .Cells(0, 1).Text = "# Animals"
            .Cells(0, 2).Text = "# Days"
            .Cells(0, 3).Text = "Feces" & vbCrLf & unitlabel
            .Cells(0, 4).Text = "Urine" & vbCrLf & unitlabel
            .Cells(0, 5).Text = "Manure" & vbCrLf & unitlabel
            .Cells(0, 6).Text = "Fecal N" & vbCrLf & unitlabel
            .Cells(0, 7).Text = "Urine N" & vbCrLf & unitlabel
            .Cells(0, 8).Text = "Manure N" & vbCrLf & unitlabel
            .Cells(0, 9).Text = "Fecal P" & vbCrLf & unitlabel
            .Cells(0, 10).Text = "Urine P" & vbCrLf & unitlabel
            .Cells(0, 11).Text = "Manure P" & vbCrLf & unitlabel

            ' r is used here as a column index. Each header cell spans two rows, so data begins at
            ' row 2.
            For r = 0 To 11 Step 1
                .Cells(0, r).SpanRows = 2
            Next r

            'items
            r = 1
            TotFeces = 0 : TotMUN = 0 : TotManure = 0 : TotFecalN = 0 : TotUrineN = 0 : TotManureN = 0 : TotFMP = 0 : TotUrineP = 0 : TotManureP = 0
            For Counter = 0 To nG - 1 Step 1
                r += 1
                ' cs is looked up again in Farm using the names split above. The Grp values read
                ' from it are the group-level amounts that are multiplied by days.
                cs = Farm.Locations(locNames.Item(Counter)).Cattle(CattleIDs.Item(Counter))
                Select Case TimeIncr
                    Case "per Day"
                        days_incr = 1
                    Case "per Month"
                        days_incr = 30
                    Case "per Year"
                        days_incr = 365
                    Case "per Cycle"
                        days_incr = cs.DaysInCycle
                End Select
                .Cells(r, 0).Text = cs.Name
                .Cells(r, 1).Text = cs.NumAnimals

                ' The # Days cell shows the multiplier actually applied. For "per Cycle" this is
                ' the group's own DaysInCycle, so rows can differ.
                .Cells(r, 2).Text = days_incr
                ' kg/day/animal() * # of days  * # of animals
                If perKG_Basis = True Then
                    .Cells(r, 3).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpWetFeces * days_incr), "#,##0")
                    .Cells(r, 4).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpUrine * days_incr), "#,##0")
                    .Cells(r, 5).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpManure * days_incr), "#,##0")
                    .Cells(r, 6).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpFecal_N * days_incr), "#,##0")
                    .Cells(r, 7).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpUrine_N * days_incr), "#,##0")
                    .Cells(r, 8).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpManure_N * days_incr), "#,##0")
                    .Cells(r, 9).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpFecal_P * days_incr), "#,##0")
                    .Cells(r, 10).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpUrine_P * days_incr), "#,##0")
                    .Cells(r, 11).Text = Format(ConversionFunctions.DisplayWeight(cs.GrpManure_P * days_incr), "#,##0")

                    ' Totals add the unrounded converted values, not the printed text, so a total
                    ' can differ from the sum of its rounded cells. For example, 1.4 and 1.4 print
                    ' as "1" and "1", but the total 2.8 prints as "3".
                    TotFeces += ConversionFunctions.DisplayWeight(cs.GrpWetFeces * days_incr)
                    ' TotMUN accumulates the urine mass shown in column 4.
                    TotMUN += ConversionFunctions.DisplayWeight(cs.GrpUrine * days_incr)
                    TotManure += ConversionFunctions.DisplayWeight(cs.GrpManure * days_incr)
                    TotFecalN += ConversionFunctions.DisplayWeight(cs.GrpFecal_N * days_incr)
                    TotUrineN += ConversionFunctions.DisplayWeight(cs.GrpUrine_N * days_incr)
                    TotManureN += ConversionFunctions.DisplayWeight(cs.GrpManure_N * days_incr)
                    TotFMP += ConversionFunctions.DisplayWeight(cs.GrpFecal_P * days_incr)
                    TotUrineP += ConversionFunctions.DisplayWeight(cs.GrpUrine_P * days_incr)
                    TotManureP += ConversionFunctions.DisplayWeight(cs.GrpManure_P * days_incr)
                Else
                    'tons
                    .Cells(r, 3).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpWetFeces * days_incr), "0.00")
                    .Cells(r, 4).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpUrine * days_incr), "0.00")
                    .Cells(r, 5).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpManure * days_incr), "0.00")
                    .Cells(r, 6).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpFecal_N * days_incr), "0.00")
                    .Cells(r, 7).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpUrine_N * days_incr), "0.00")
                    .Cells(r, 8).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpManure_N * days_incr), "0.00")
                    .Cells(r, 9).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpFecal_P * days_incr), "0.00")
                    .Cells(r, 10).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpUrine_P * days_incr), "0.00")
                    .Cells(r, 11).Text = Format(ConversionFunctions.DisplayTon(0.001 * cs.GrpManure_P * days_incr), "0.00")

                    ' Here the amount is multiplied by 0.001 before DisplayTon, the same scaling
                    ' as the feed table. Totals again sum the values before formatting.
                    TotFeces += ConversionFunctions.DisplayTon(0.001 * cs.GrpWetFeces * days_incr)
                    TotMUN += ConversionFunctions.DisplayTon(0.001 * cs.GrpUrine * days_incr)
                    TotManure += ConversionFunctions.DisplayTon(0.001 * cs.GrpManure * days_incr)
                    TotFecalN += ConversionFunctions.DisplayTon(0.001 * cs.GrpFecal_N * days_incr)
                    TotUrineN += ConversionFunctions.DisplayTon(0.001 * cs.GrpUrine_N * days_incr)
                    TotManureN += ConversionFunctions.DisplayTon(0.001 * cs.GrpManure_N * days_incr)
                    TotFMP += ConversionFunctions.DisplayTon(0.001 * cs.GrpFecal_P * days_incr)
                    TotUrineP += ConversionFunctions.DisplayTon(0.001 * cs.GrpUrine_P * days_incr)
                    TotManureP += ConversionFunctions.DisplayTon(0.001 * cs.GrpManure_P * days_incr)
                End If
            Next Counter
            ' Leaves one blank row before the total. With 2 groups in rows 2–3, the total lands in
            ' row 5. Columns 1 and 2 stay empty in that row.
            r += 2
            .Cells(r, 0).Text = "Total"
            If perKG_Basis = True Then
                .Cells(r, 3).Text = Format(TotFeces, "#,##0")
                .Cells(r, 4).Text = Format(TotMUN, "#,##0")
                .Cells(r, 5).Text = Format(TotManure, "#,##0")
                .Cells(r, 6).Text = Format(TotFecalN, "#,##0")
                .Cells(r, 7).Text = Format(TotUrineN, "#,##0")
                .Cells(r, 8).Text = Format(TotManureN, "#,##0")
                .Cells(r, 9).Text = Format(TotFMP, "#,##0")
                .Cells(r, 10).Text = Format(TotUrineP, "#,##0")
                .Cells(r, 11).Text = Format(TotManureP, "#,##0")
            Else
                .Cells(r, 3).Text = Format(TotFeces, "0.00")
                .Cells(r, 4).Text = Format(TotMUN, "0.00")
                .Cells(r, 5).Text = Format(TotManure, "0.00")
                .Cells(r, 6).Text = Format(TotFecalN, "0.00")
                .Cells(r, 7).Text = Format(TotUrineN, "0.00")
                .Cells(r, 8).Text = Format(TotManureN, "0.00")
                .Cells(r, 9).Text = Format(TotFMP, "0.00")
                .Cells(r, 10).Text = Format(TotUrineP, "0.00")
                .Cells(r, 11).Text = Format(TotManureP, "0.00")
            End If

            ' Column 0 is 4 cm and the other eleven are 2 cm each, giving the 26 cm table width
            ' set below.
            For c = 0 To 11 Step 1
                Select Case c
                    Case 0
                        .Cols(c).Width = New C1.C1Preview.Unit(4, UnitTypeEnum.Cm)
                    Case Else
                        .Cols(c).Width = New C1.C1Preview.Unit(2, UnitTypeEnum.Cm)
                End Select
                .Cols(c).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(c).Style.TextAlignVert = AlignVertEnum.Center
            Next
            rowHeight = 0
            ' This loop must follow all cell writes, because .Rows.Count only covers rows
            ' addressed so far. The height is 0.5 cm per row.
            For rowHt = 0 To .Rows.Count - 1
                .Rows(rowHt).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
                rowHeight += 0.5
            Next

            .Width = New C1.C1Preview.Unit(26, UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(rowHeight, UnitTypeEnum.Cm)

            .Style.GridLines.All = New LineDef(Color.Black)

        End With 'GrpRptTbl
        Return GrpRptTbl
    End Function

End Module
