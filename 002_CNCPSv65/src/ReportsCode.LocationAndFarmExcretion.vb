Option Strict Off
Option Explicit On
Imports C1.C1Preview
Imports CNCPS_Class_Library
Partial Module ReportsCode
#Region "Excretion Report"
    ''' <summary>
    ''' Builds one row for each entry of Locs, then a blank row, then a Total row. Each Locs entry
    ''' is both the key into Farm.Locations and the text printed as the location name. When
    ''' perKG_Basis is set the amounts are weights in whole-number format; otherwise they are tons
    ''' with two decimals.
    ''' </summary>
    Public Function LocationExcretionReportTable(ByVal Doc As C1PrintDocument, ByVal Locs As ArrayList, ByVal TimeIncr As String, ByVal perKG_Basis As Boolean) As RenderTable
        Dim TBL As New RenderTable
        Dim Cattle As String
        ' Day multiplier for the chosen period. It is only reassigned inside the group loop, so a
        ' TimeIncr other than the four handled strings leaves every total at the per-day scale of
        ' 1.
        Dim Incr As Integer = 1
        Dim NumRows As Integer = Locs.Count
        Dim cat As clsCattle
        ' Holds the DaysInCycle of each counted group in the current location. It is only filled
        ' for "per Cycle" and is used to build the "# Days" text.
        Dim DIM2 As ArrayList
        Dim sDIM2 As String
        Dim Loc As clsLocation
        Dim WetFeces_Tot As Single
        Dim WetUrine_Tot As Single
        Dim WetManure_Tot As Single
        Dim FecalN_Tot As Single
        Dim UrineN_Tot As Single
        Dim ManureN_Tot As Single
        Dim FecalP_Tot As Single
        Dim UrineP_Tot As Single
        Dim ManureP_Tot As Single
        Dim NumAnimalsTot As Integer
        Dim intRow As Integer
        Dim WetFeces_GrandTot As Single
        Dim WetUrine_GrandTot As Single
        Dim WetManure_GrandTot As Single
        Dim FecalN_GrandTot As Single
        Dim UrineN_GrandTot As Single
        Dim ManureN_GrandTot As Single
        Dim FecalP_GrandTot As Single
        Dim UrineP_GrandTot As Single
        Dim ManureP_GrandTot As Single
        Dim intCol As Integer
        Dim j As Integer
        Dim l As Integer
        ' Stays True while every collected cycle length matches its neighbour, which means one
        ' number can stand for the whole location.
        Dim Sum_Ok As Boolean
        Dim ii As Integer
        Dim kk As Integer
        With TBL
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            Dim TotalTitle As String
            ' The header suffix depends on both the basis flag and Settings.Metric: kg or lbs when
            ' weights are printed, MT or Tons when tons are printed.
            If perKG_Basis Then
                If Settings.Metric Then TotalTitle = "Total kg" Else TotalTitle = "Total lbs"
            Else
                If Settings.Metric Then TotalTitle = "Total MT" Else TotalTitle = "Total Tons"
            End If

            ' Row 0 holds twelve headers and each spans two rows, so rows 0 and 1 form the heading
            ' and data starts at row 2.
            .Cells(0, 0).Text = "Location"
            .Cells(0, 1).Text = "# Animals"
            .Cells(0, 2).Text = "# Days"
            .Cells(0, 3).Text = "Feces" & ControlChars.CrLf & TotalTitle
            .Cells(0, 4).Text = "Urine" & ControlChars.CrLf & TotalTitle
            .Cells(0, 5).Text = "Manure" & ControlChars.CrLf & TotalTitle
            .Cells(0, 6).Text = "Fecal N" & ControlChars.CrLf & TotalTitle
            .Cells(0, 7).Text = "Urine N" & ControlChars.CrLf & TotalTitle
            .Cells(0, 8).Text = "Manure N" & ControlChars.CrLf & TotalTitle
            .Cells(0, 9).Text = "Fecal P" & ControlChars.CrLf & TotalTitle
            .Cells(0, 10).Text = "Urine P" & ControlChars.CrLf & TotalTitle
            .Cells(0, 11).Text = "Manure P" & ControlChars.CrLf & TotalTitle
            For i As Integer = 0 To 11
                .Cells(0, i).SpanRows = 2
            Next
            ' Starts at 1 and is advanced before each location is written, so the first location
            ' lands on row 2, just under the two-row header.
            intRow = 1 'set for title rows
            WetFeces_Tot = 0
            WetUrine_Tot = 0
            WetManure_Tot = 0
            FecalN_Tot = 0
            UrineN_Tot = 0
            ManureN_Tot = 0
            FecalP_Tot = 0
            UrineP_Tot = 0
            ManureP_Tot = 0
            WetFeces_GrandTot = 0
            WetUrine_GrandTot = 0
            WetManure_GrandTot = 0
            FecalN_GrandTot = 0
            UrineN_GrandTot = 0
            ManureN_GrandTot = 0
            FecalP_GrandTot = 0
            UrineP_GrandTot = 0
            ManureP_GrandTot = 0
            NumAnimalsTot = 0
            sDIM2 = ""
            ' Each pass handles one location. The per-location totals, animal count and day list
            ' are cleared at the top so nothing carries over from the previous row, while the
            ' grand totals keep growing.
            For kk = 0 To NumRows - 1
                NumAnimalsTot = 0
                DIM2 = New ArrayList
                sDIM2 = ""
                WetFeces_Tot = 0
                WetUrine_Tot = 0
                WetManure_Tot = 0
                FecalN_Tot = 0
                UrineN_Tot = 0
                ManureN_Tot = 0
                FecalP_Tot = 0
                UrineP_Tot = 0
                ManureP_Tot = 0
                intRow += 1 'increment row counter.
                ' The same Locs entry is printed later in column 0.
                Loc = Farm.Locations(Locs.Item(kk))
                ' A location with no groups still gets a row, showing zero animals and zero
                ' amounts.
                If Loc.CattleNames.Count > 0 Then
                    For j = 0 To Loc.CattleNames.Count - 1
                        Cattle = Loc.CattleNames(j)
                        cat = Loc.Cattle(Cattle)
                        ' Groups without a Recipe are skipped entirely: they add no animals, no
                        ' cycle days and no excretion amounts.
                        If Not IsNothing(cat.Recipe) Then
                            NumAnimalsTot += cat.NumAnimals
                            If TimeIncr = "per Cycle" Then DIM2.Add(Loc.Cattle(Cattle).DaysInCycle)
                            ' Incr scales each group amount to the chosen period: 1, 30 or 365
                            ' days, or the group's own DaysInCycle for "per Cycle".
                            Select Case TimeIncr
                                Case "per Day" : Incr = 1
                                Case "per Month" : Incr = 30
                                Case "per Year" : Incr = 365
                                Case "per Cycle" : Incr = cat.DaysInCycle
                            End Select
                            ' Example: two groups with GrpManure 50 and 40 under "per Month" give
                            ' WetManure_Tot = 50*30 + 40*30 = 2,700 before unit conversion.
                            WetFeces_Tot += cat.GrpWetFeces * Incr
                            WetUrine_Tot += cat.GrpUrine * Incr
                            WetManure_Tot += cat.GrpManure * Incr
                            FecalN_Tot += cat.GrpFecal_N * Incr
                            UrineN_Tot += cat.GrpUrine_N * Incr
                            ManureN_Tot += cat.GrpManure_N * Incr
                            FecalP_Tot += cat.GrpFecal_P * Incr
                            UrineP_Tot += cat.GrpUrine_P * Incr
                            ManureP_Tot += cat.GrpManure_P * Incr
                        End If
                    Next
                End If
                ' For "per Cycle", the "# Days" text is the shared cycle length, or all lengths
                ' joined by "/" in group order when they differ, or empty when no group was
                ' counted. For other periods it is the last Incr: 1, 30 or 365, or 1 if no group
                ' has been counted yet.
                If TimeIncr = "per Cycle" Then
                    Sum_Ok = True
                    If DIM2.Count > 0 Then
                        If DIM2.Count > 1 Then
                            For k As Integer = 1 To DIM2.Count - 1
                                ' Comparing neighbours is enough, because if every adjacent pair
                                ' matches then all entries are equal. Example: 60, 60, 60 gives
                                ' "60", and 60, 90, 60 gives "60/90/60".
                                If DIM2.Item(k) <> DIM2.Item(k - 1) Then
                                    Sum_Ok = False
                                    Exit For
                                End If
                            Next
                        End If
                        If Sum_Ok = True Then
                            sDIM2 = DIM2.Item(0)
                        Else
                            ' sDIM2 was cleared at the top of this location's pass, so appending
                            ' here starts from an empty string.
                            For ii = 0 To DIM2.Count - 1
                                sDIM2 &= DIM2.Item(ii)
                                If ii < DIM2.Count - 1 Then sDIM2 &= "/"
                            Next
                        End If
                    Else : sDIM2 = ""
                    End If
                Else : sDIM2 = Incr
                End If

                .Cells(intRow, 0).Text = Locs(kk)
                .Cells(intRow, 1).Text = NumAnimalsTot
                .Cells(intRow, 2).Text = sDIM2
                ' Each cell shows the converted value rounded by its format string, but the grand
                ' total adds the unrounded converted value. The Total row can therefore differ by
                ' a unit from a sum of the printed cells.
                If perKG_Basis Then
                    .Cells(intRow, 3).Text = Format(DisplayWeight(WetFeces_Tot), "#,##0")
                    .Cells(intRow, 4).Text = Format(DisplayWeight(WetUrine_Tot), "#,##0")
                    .Cells(intRow, 5).Text = Format(DisplayWeight(WetManure_Tot), "#,##0")
                    .Cells(intRow, 6).Text = Format(DisplayWeight(FecalN_Tot), "#,##0")
                    .Cells(intRow, 7).Text = Format(DisplayWeight(UrineN_Tot), "#,##0")
                    .Cells(intRow, 8).Text = Format(DisplayWeight(ManureN_Tot), "#,##0")
                    .Cells(intRow, 9).Text = Format(DisplayWeight(FecalP_Tot), "#,##0")
                    .Cells(intRow, 10).Text = Format(DisplayWeight(UrineP_Tot), "#,##0")
                    .Cells(intRow, 11).Text = Format(DisplayWeight(ManureP_Tot), "#,##0")
                    ' Grand totals hold values already in display units, which is why the Total
                    ' row formats them directly without converting again.
                    WetFeces_GrandTot += DisplayWeight(WetFeces_Tot)
                    WetUrine_GrandTot += DisplayWeight(WetUrine_Tot)
                    WetManure_GrandTot += DisplayWeight(WetManure_Tot)
                    FecalN_GrandTot += DisplayWeight(FecalN_Tot)
                    UrineN_GrandTot += DisplayWeight(UrineN_Tot)
                    ManureN_GrandTot += DisplayWeight(ManureN_Tot)
                    FecalP_GrandTot += DisplayWeight(FecalP_Tot)
                    UrineP_GrandTot += DisplayWeight(UrineP_Tot)
                    ManureP_GrandTot += DisplayWeight(ManureP_Tot)
                Else
                    ' On the ton basis each total is multiplied by 0.001 before DisplayTon. For
                    ' example, 2,700 becomes 2.7 passed in, printed with two decimals.
                    .Cells(intRow, 3).Text = Format(DisplayTon(0.001 * WetFeces_Tot), "0.00")
                    .Cells(intRow, 4).Text = Format(DisplayTon(0.001 * WetUrine_Tot), "0.00")
                    .Cells(intRow, 5).Text = Format(DisplayTon(0.001 * WetManure_Tot), "0.00")
                    .Cells(intRow, 6).Text = Format(DisplayTon(0.001 * FecalN_Tot), "0.00")
                    .Cells(intRow, 7).Text = Format(DisplayTon(0.001 * UrineN_Tot), "0.00")
                    .Cells(intRow, 8).Text = Format(DisplayTon(0.001 * ManureN_Tot), "0.00")
                    .Cells(intRow, 9).Text = Format(DisplayTon(0.001 * FecalP_Tot), "0.00")
                    .Cells(intRow, 10).Text = Format(DisplayTon(0.001 * UrineP_Tot), "0.00")
                    .Cells(intRow, 11).Text = Format(DisplayTon(0.001 * ManureP_Tot), "0.00")
                    ' Uses the same conversion as the cells, added in display units so the Total
                    ' row needs no further conversion.
                    WetFeces_GrandTot += DisplayTon(0.001 * WetFeces_Tot)
                    WetUrine_GrandTot += DisplayTon(0.001 * WetUrine_Tot)
                    WetManure_GrandTot += DisplayTon(0.001 * WetManure_Tot)
                    FecalN_GrandTot += DisplayTon(0.001 * FecalN_Tot)
                    UrineN_GrandTot += DisplayTon(0.001 * UrineN_Tot)
                    ManureN_GrandTot += DisplayTon(0.001 * ManureN_Tot)
                    FecalP_GrandTot += DisplayTon(0.001 * FecalP_Tot)
                    UrineP_GrandTot += DisplayTon(0.001 * UrineP_Tot)
                    ManureP_GrandTot += DisplayTon(0.001 * ManureP_Tot)
                End If
            Next

            ' Adding 2 skips one row, leaving a blank line between the last location and the Total
            ' row. The animal and day columns stay empty on this row.
            intRow += 2 : .Cells(intRow, 0).Text = "Total"
            If perKG_Basis Then
                .Cells(intRow, 3).Text = Format(WetFeces_GrandTot, "#,##0")
                .Cells(intRow, 4).Text = Format(WetUrine_GrandTot, "#,##0")
                .Cells(intRow, 5).Text = Format(WetManure_GrandTot, "#,##0")
                .Cells(intRow, 6).Text = Format(FecalN_GrandTot, "#,##0")
                .Cells(intRow, 7).Text = Format(UrineN_GrandTot, "#,##0")
                .Cells(intRow, 8).Text = Format(ManureN_GrandTot, "#,##0")
                .Cells(intRow, 9).Text = Format(FecalP_GrandTot, "#,##0")
                .Cells(intRow, 10).Text = Format(UrineP_GrandTot, "#,##0")
                .Cells(intRow, 11).Text = Format(ManureP_GrandTot, "#,##0")
            Else
                .Cells(intRow, 3).Text = Format(WetFeces_GrandTot, "0.00")
                .Cells(intRow, 4).Text = Format(WetUrine_GrandTot, "0.00")
                .Cells(intRow, 5).Text = Format(WetManure_GrandTot, "0.00")
                .Cells(intRow, 6).Text = Format(FecalN_GrandTot, "0.00")
                .Cells(intRow, 7).Text = Format(UrineN_GrandTot, "0.00")
                .Cells(intRow, 8).Text = Format(ManureN_GrandTot, "0.00")
                .Cells(intRow, 9).Text = Format(FecalP_GrandTot, "0.00")
                .Cells(intRow, 10).Text = Format(UrineP_GrandTot, "0.00")
                .Cells(intRow, 11).Text = Format(ManureP_GrandTot, "0.00")
            End If

            ' Column 0 is 4 cm and the other eleven are 2 cm each: 4 + 11*2 = 26 cm,
            ' matching the table width set below.
            For intCol = 0 To 11
                Select Case intCol
                    Case 0 : .Cols(intCol).Width = New Unit(4, UnitTypeEnum.Cm)
                    Case Else : .Cols(intCol).Width = New Unit(2, UnitTypeEnum.Cm)
                End Select
                .Cols(intCol).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(intCol).Style.TextAlignVert = AlignVertEnum.Center
            Next

            ' Every row, header rows included, gets 0.5 cm, and h adds up the same amounts. For
            ' example, three locations use rows 0 to 6, so h = 3.5 cm.
            Dim h As Single = 0
            For l = 0 To .Rows.Count - 1
                .Rows(l).Height = New Unit(0.5, UnitTypeEnum.Cm)
                h += 0.5
            Next
            .Width = New Unit(26, UnitTypeEnum.Cm)
            .Height = New Unit(h, UnitTypeEnum.Cm)
            ' Draws black grid lines on every cell edge.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        Return TBL
    End Function
    ''' <summary>
    ''' Tallies the same way as LocationExcretionReportTable but over every location in
    ''' Farm.Locations. It prints a single row under the header with the farm name and farm-wide
    ''' totals, and no row per location.
    ''' </summary>
    Public Function FarmExcretionReportTable(ByVal Doc As C1PrintDocument, ByVal TimeIncr As String, ByVal perKG_Basis As Boolean) As RenderTable
        Dim TBL As New RenderTable
        Dim Cattle As String
        Dim LocName As String
        Dim Incr As Integer = 1
        Dim cat As clsCattle
        Dim DIM1 As ArrayList
        Dim sDIM1 As String
        Dim Loc As clsLocation
        Dim WetFeces_Tot As Single
        Dim WetUrine_Tot As Single
        Dim WetManure_Tot As Single
        Dim FecalN_Tot As Single
        Dim UrineN_Tot As Single
        Dim ManureN_Tot As Single
        Dim FecalP_Tot As Single
        Dim UrineP_Tot As Single
        Dim ManureP_Tot As Single
        Dim NumAnimalsTot As Integer
        Dim intRow As Integer
        Dim WetFeces_GrandTot As Single
        Dim WetUrine_GrandTot As Single
        Dim WetManure_GrandTot As Single
        Dim FecalN_GrandTot As Single
        Dim UrineN_GrandTot As Single
        Dim ManureN_GrandTot As Single
        Dim FecalP_GrandTot As Single
        Dim UrineP_GrandTot As Single
        Dim ManureP_GrandTot As Single
        Dim intCol As Integer
        Dim j As Integer
        Dim l As Integer
        Dim Sum_Ok As Boolean
        Dim i As Integer
        Dim ii As Integer
        Dim kk As Integer
        With TBL
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            Dim TotalTitle As String
            If perKG_Basis Then
                If Settings.Metric Then TotalTitle = "Total kg" Else TotalTitle = "Total lbs"
            Else
                If Settings.Metric Then TotalTitle = "Total MT" Else TotalTitle = "Total Tons"
            End If

            ' The column 0 heading is blank because the single data row is labelled with
            ' Farm.Name.
            .Cells(0, 0).Text = ""
            .Cells(0, 1).Text = "# Animals"
            .Cells(0, 2).Text = "# Days"
            .Cells(0, 3).Text = "Feces" & ControlChars.CrLf & TotalTitle
            .Cells(0, 4).Text = "Urine" & ControlChars.CrLf & TotalTitle
            .Cells(0, 5).Text = "Manure" & ControlChars.CrLf & TotalTitle
            .Cells(0, 6).Text = "Fecal N" & ControlChars.CrLf & TotalTitle
            .Cells(0, 7).Text = "Urine N" & ControlChars.CrLf & TotalTitle
            .Cells(0, 8).Text = "Manure N" & ControlChars.CrLf & TotalTitle
            .Cells(0, 9).Text = "Fecal P" & ControlChars.CrLf & TotalTitle
            .Cells(0, 10).Text = "Urine P" & ControlChars.CrLf & TotalTitle
            .Cells(0, 11).Text = "Manure P" & ControlChars.CrLf & TotalTitle
            For i = 0 To 11
                .Cells(0, i).SpanRows = 2
            Next
            intRow = 1 'set for title rows
            WetFeces_Tot = 0
            WetUrine_Tot = 0
            WetManure_Tot = 0
            FecalN_Tot = 0
            UrineN_Tot = 0
            ManureN_Tot = 0
            FecalP_Tot = 0
            UrineP_Tot = 0
            ManureP_Tot = 0
            WetFeces_GrandTot = 0
            WetUrine_GrandTot = 0
            WetManure_GrandTot = 0
            FecalN_GrandTot = 0
            UrineN_GrandTot = 0
            ManureN_GrandTot = 0
            FecalP_GrandTot = 0
            UrineP_GrandTot = 0
            ManureP_GrandTot = 0
            ' The animal count and DIM1 are cleared once here, not per location, so they collect
            ' every counted group across the whole farm.
            NumAnimalsTot = 0
            DIM1 = New ArrayList
            sDIM1 = ""
            ' The loop bound comes from Farm.Locations.Count while the names come from
            ' Farm.LocationNames, so both must hold the same number of entries.
            For kk = 0 To Farm.Locations.Count - 1
                LocName = Farm.LocationNames(kk)
                ' Per-location totals are reset on each pass. They exist only to be converted and
                ' added into the farm grand totals below.
                WetFeces_Tot = 0
                WetUrine_Tot = 0
                WetManure_Tot = 0
                FecalN_Tot = 0
                UrineN_Tot = 0
                ManureN_Tot = 0
                FecalP_Tot = 0
                UrineP_Tot = 0
                ManureP_Tot = 0
                Loc = Farm.Locations(LocName)
                If Loc.CattleNames.Count > 0 Then
                    For j = 0 To Loc.CattleNames.Count - 1
                        Cattle = Loc.CattleNames(j)
                        cat = Loc.Cattle(Cattle)
                        If Not IsNothing(cat.Recipe) Then
                            NumAnimalsTot += cat.NumAnimals
                            ' DIM1 keeps growing across locations, so after the loop it lists the
                            ' cycle lengths of all counted groups on the farm, in location order
                            ' and then group order.
                            If TimeIncr = "per Cycle" Then DIM1.Add(Loc.Cattle(Cattle).DaysInCycle)
                            Select Case TimeIncr
                                Case "per Day" : Incr = 1
                                Case "per Month" : Incr = 30
                                Case "per Year" : Incr = 365
                                Case "per Cycle" : Incr = cat.DaysInCycle
                            End Select
                            WetFeces_Tot += cat.GrpWetFeces * Incr
                            WetUrine_Tot += cat.GrpUrine * Incr
                            WetManure_Tot += cat.GrpManure * Incr
                            FecalN_Tot += cat.GrpFecal_N * Incr
                            UrineN_Tot += cat.GrpUrine_N * Incr
                            ManureN_Tot += cat.GrpManure_N * Incr
                            FecalP_Tot += cat.GrpFecal_P * Incr
                            UrineP_Tot += cat.GrpUrine_P * Incr
                            ManureP_Tot += cat.GrpManure_P * Incr
                        End If
                    Next
                End If
                ' sDIM1 is rebuilt on every location pass. Because DIM1 is cumulative, the value
                ' left after the last pass describes the whole farm. For other periods it is
                ' simply the last Incr.
                If TimeIncr = "per Cycle" Then
                    Sum_Ok = True
                    If DIM1.Count > 0 Then
                        If DIM1.Count > 1 Then
                            For k As Integer = 1 To DIM1.Count - 1
                                If DIM1.Item(k) <> DIM1.Item(k - 1) Then
                                    Sum_Ok = False
                                    Exit For
                                End If
                            Next
                        End If
                        If Sum_Ok = True Then
                            sDIM1 = DIM1.Item(0)
                        Else
                            ' Cleared before joining because sDIM1 may still hold the text from
                            ' the previous location.
                            sDIM1 = ""
                            For ii = 0 To DIM1.Count - 1
                                sDIM1 &= DIM1.Item(ii)
                                If ii < DIM1.Count - 1 Then sDIM1 &= "/"
                            Next
                        End If
                    Else : sDIM1 = ""
                    End If
                Else : sDIM1 = Incr
                End If

                ' Each location is converted before it is summed, so the farm figures are built
                ' the same way as the Total row of the location report.
                If perKG_Basis Then
                    WetFeces_GrandTot += DisplayWeight(WetFeces_Tot)
                    WetUrine_GrandTot += DisplayWeight(WetUrine_Tot)
                    WetManure_GrandTot += DisplayWeight(WetManure_Tot)
                    FecalN_GrandTot += DisplayWeight(FecalN_Tot)
                    UrineN_GrandTot += DisplayWeight(UrineN_Tot)
                    ManureN_GrandTot += DisplayWeight(ManureN_Tot)
                    FecalP_GrandTot += DisplayWeight(FecalP_Tot)
                    UrineP_GrandTot += DisplayWeight(UrineP_Tot)
                    ManureP_GrandTot += DisplayWeight(ManureP_Tot)
                Else
                    WetFeces_GrandTot += DisplayTon(0.001 * WetFeces_Tot)
                    WetUrine_GrandTot += DisplayTon(0.001 * WetUrine_Tot)
                    WetManure_GrandTot += DisplayTon(0.001 * WetManure_Tot)
                    FecalN_GrandTot += DisplayTon(0.001 * FecalN_Tot)
                    UrineN_GrandTot += DisplayTon(0.001 * UrineN_Tot)
                    ManureN_GrandTot += DisplayTon(0.001 * ManureN_Tot)
                    FecalP_GrandTot += DisplayTon(0.001 * FecalP_Tot)
                    UrineP_GrandTot += DisplayTon(0.001 * UrineP_Tot)
                    ManureP_GrandTot += DisplayTon(0.001 * ManureP_Tot)
                End If
            Next

            ' This is the only data row: row 2, directly under the two-row header.
            intRow += 1
            .Cells(intRow, 0).Text = Farm.Name
            ' A farm-wide count, since NumAnimalsTot is never reset inside the loop.
            .Cells(intRow, 1).Text = NumAnimalsTot
            .Cells(intRow, 2).Text = sDIM1
            If perKG_Basis Then
                .Cells(intRow, 3).Text = Format(WetFeces_GrandTot, "#,##0")
                .Cells(intRow, 4).Text = Format(WetUrine_GrandTot, "#,##0")
                .Cells(intRow, 5).Text = Format(WetManure_GrandTot, "#,##0")
                .Cells(intRow, 6).Text = Format(FecalN_GrandTot, "#,##0")
                .Cells(intRow, 7).Text = Format(UrineN_GrandTot, "#,##0")
                .Cells(intRow, 8).Text = Format(ManureN_GrandTot, "#,##0")
                .Cells(intRow, 9).Text = Format(FecalP_GrandTot, "#,##0")
                .Cells(intRow, 10).Text = Format(UrineP_GrandTot, "#,##0")
                .Cells(intRow, 11).Text = Format(ManureP_GrandTot, "#,##0")
            Else
                .Cells(intRow, 3).Text = Format(WetFeces_GrandTot, "0.00")
                .Cells(intRow, 4).Text = Format(WetUrine_GrandTot, "0.00")
                .Cells(intRow, 5).Text = Format(WetManure_GrandTot, "0.00")
                .Cells(intRow, 6).Text = Format(FecalN_GrandTot, "0.00")
                .Cells(intRow, 7).Text = Format(UrineN_GrandTot, "0.00")
                .Cells(intRow, 8).Text = Format(ManureN_GrandTot, "0.00")
                .Cells(intRow, 9).Text = Format(FecalP_GrandTot, "0.00")
                .Cells(intRow, 10).Text = Format(UrineP_GrandTot, "0.00")
                .Cells(intRow, 11).Text = Format(ManureP_GrandTot, "0.00")
            End If

            ' Same column layout as the location table: 4 + 11*2 = 26 cm.
            For intCol = 0 To 11
                Select Case intCol
                    Case 0 : .Cols(intCol).Width = New Unit(4, UnitTypeEnum.Cm)
                    Case Else : .Cols(intCol).Width = New Unit(2, UnitTypeEnum.Cm)
                End Select
                .Cols(intCol).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(intCol).Style.TextAlignVert = AlignVertEnum.Center
            Next

            ' The header rows plus one data row make three rows, so h ends at 1.5 cm.
            Dim h As Single = 0
            For l = 0 To .Rows.Count - 1
                .Rows(l).Height = New Unit(0.5, UnitTypeEnum.Cm)
                h += 0.5
            Next
            .Width = New Unit(26, UnitTypeEnum.Cm)
            .Height = New Unit(h, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        Return TBL
    End Function
#End Region
#Region "Advanced Rumen Values Report"
    ''' <summary>
    ''' Adds a title, a spacer, a summary and two side-by-side tables of advanced rumen values for
    ''' one location and cattle group to Doc, then generates it. Progress advances by 5 after the
    ''' summary and after each column table, 15 in all.
    ''' </summary>
    Public Sub AdvRumenValuesReport(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String)
        With Doc
            Dim R1 As New RenderTable
            Dim R3 As New RenderTable
            R1 = ReportTitle(Doc, "Advanced Defaults Values", -1)
            R3 = Summary(Doc, Location, Cattle, -1)
            .Body.Children.Add(R1)
            ' Places a half-centimetre spacer between the title and the summary.
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(R3)
            MainForm.IncrementProgress(5)

            Dim R_COL1 As New RenderTable
            Dim R_COL2 As New RenderTable
            Dim Y As Single
            ' Y keeps the top position before the first column is built, so the second column can
            ' be lined up with it.
            Y = curY
            R_COL1 = AdvRumenValues_1(Doc, Location, Cattle)
            ' Each column table is placed at the coordinates held in curX and curY, read as
            ' centimetres.
            R_COL1.X = New Unit(curX, UnitTypeEnum.Cm)
            R_COL1.Y = New Unit(curY, UnitTypeEnum.Cm)
            MainForm.IncrementProgress(5)

            ' The second column starts half a centimetre to the right of the first. For example, with
            ' curX at 0 and a 3 cm first table, it goes at 3.5. Width.Value is added as a plain
            ' number, so the result is in centimetres only when that table's width is set in centimetres.
            curX += R_COL1.Width.Value + 0.5
            ' Restores the saved top so the second column lines up with the first, whatever
            ' AdvRumenValues_1 left in curY.
            curY = Y
            R_COL2 = AdvRumenValues_2(Doc, Location, Cattle)
            R_COL2.X = New Unit(curX, UnitTypeEnum.Cm)
            R_COL2.Y = New Unit(curY, UnitTypeEnum.Cm)
            MainForm.IncrementProgress(5)

            ' Both columns are added after both are positioned. Generate then lays out the whole
            ' document, including the title and summary added above.
            .Body.Children.Add(R_COL1)
            .Body.Children.Add(R_COL2)
            .Generate()
        End With
    End Sub
#End Region
End Module
