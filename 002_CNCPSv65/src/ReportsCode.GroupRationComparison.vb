Imports System.Drawing.Printing
Imports CNCPS_Class_Library
Imports CNCPS_Main.System_Enums
Imports NMath


Partial Module ReportsCode

    ''' <summary>
    ''' Reads everything from the shared Farm object and Settings and returns the finished table
    ''' without adding it to any document, so the caller decides where it goes.
    ''' </summary>
    Public Function ExcretionTable(ByVal Doc As C1.C1Preview.C1PrintDocument) As C1.C1Preview.RenderTable

        Dim aTable As New C1.C1Preview.RenderTable
        Dim loc As clsLocation
        Dim Cattle As clsCattle
        Dim strWt As String
        Dim row, i As Integer
        Dim curRowDepth As Single
        Dim locName, catName As String

        With aTable
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            ' The unit label chosen here is appended to every column header, and the same
            ' Settings.Metric flag picks the label of the first farm-total row further down.
            If Settings.Metric Then
                strWt = "(total kg)"
            Else
                strWt = "(total lbs)"
            End If

            .Cells(0, 0).Text = "Location & Group" & vbCrLf & "(# in group)"
            .Cells(0, 1).Text = "Feces     " & strWt
            .Cells(0, 2).Text = "Urine     " & strWt
            .Cells(0, 3).Text = "Manure     " & strWt
            .Cells(0, 4).Text = "Fecal N     " & strWt
            .Cells(0, 5).Text = "Urine N     " & strWt
            .Cells(0, 6).Text = "Manure N     " & strWt
            .Cells(0, 7).Text = "Fecal P     " & strWt
            .Cells(0, 8).Text = "Urine P     " & strWt
            .Cells(0, 9).Text = "Manure P     " & strWt

            ' Every header cell spans two rows, so the header fills rows 0 and 1. That is why row
            ' starts at 1: the first location title, written after a pre-increment, lands on row
            ' 2.
            For i = 0 To 9
                .Cells(0, i).SpanRows = 2
            Next

            row = 1

            For Each locName In Farm.LocationNames
                loc = Farm.Locations(locName)
                ' A location with no cattle writes nothing, but row is still bumped at the end of
                ' the loop, so each empty location leaves one extra blank row in the table.
                If loc.CattleNames.Count > 0 Then
                    ' row always holds the last row used, and each block increments it before
                    ' writing. For a location with two groups the rows are: title, two group rows,
                    ' total, then one blank separator row from the increment at the loop's end,
                    ' five rows in all.
                    row += 1

                    .Cells(row, 0).Text = " " & locName
                    ' Only the location title is left-aligned; the column loop below centers every
                    ' column, and this cell-level style keeps the title flush left over its group
                    ' rows.
                    .Cells(row, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left

                    For Each catName In loc.CattleNames
                        Cattle = loc.Cattle(catName)

                        row += 1

                        ' The group row label shows the group name followed by its head count in
                        ' parentheses, matching the header's "(# in group)".
                        .Cells(row, 0).Text = Cattle.Name & " (" & Cattle.NumAnimals & ")"

                        .Cells(row, 1).Text = Format(DisplayWeight(Cattle.GrpWetFeces), "#,##0")
                        .Cells(row, 2).Text = Format(DisplayWeight(Cattle.GrpUrine), "#,##0")
                        .Cells(row, 3).Text = Format(DisplayWeight(Cattle.GrpManure), "#,##0")
                        .Cells(row, 4).Text = Format(DisplayWeight(Cattle.GrpFecal_N), "#,##0")
                        .Cells(row, 5).Text = Format(DisplayWeight(Cattle.GrpUrine_N), "#,##0")
                        .Cells(row, 6).Text = Format(DisplayWeight(Cattle.GrpManure_N), "#,##0")
                        .Cells(row, 7).Text = Format(DisplayWeight(Cattle.GrpFecal_P), "#,##0")
                        .Cells(row, 8).Text = Format(DisplayWeight(Cattle.GrpUrine_P), "#,##0")
                        .Cells(row, 9).Text = Format(DisplayWeight(Cattle.GrpManure_P), "#,##0")
                    Next

                    row += 1

                    ' The location total row uses the location's own aggregate properties rather
                    ' than summing the group rows written above.
                    .Cells(row, 0).Text = locName & "Total (" & loc.NumAnimals & ")"
                    .Cells(row, 1).Text = Format(DisplayWeight(loc.WetFeces), "#,##0")
                    .Cells(row, 2).Text = Format(DisplayWeight(loc.Urine), "#,##0")
                    .Cells(row, 3).Text = Format(DisplayWeight(loc.Manure), "#,##0")
                    .Cells(row, 4).Text = Format(DisplayWeight(loc.Fecal_N), "#,##0")
                    .Cells(row, 5).Text = Format(DisplayWeight(loc.Urine_N), "#,##0")
                    .Cells(row, 6).Text = Format(DisplayWeight(loc.Manure_N), "#,##0")
                    .Cells(row, 7).Text = Format(DisplayWeight(loc.Fecal_P), "#,##0")
                    .Cells(row, 8).Text = Format(DisplayWeight(loc.Urine_P), "#,##0")
                    .Cells(row, 9).Text = Format(DisplayWeight(loc.Manure_P), "#,##0")

                End If

                row += 1
            Next

            ' After the last location, row already points at a blank separator row, so this
            ' increment puts the Farm Totals heading one row below that gap.
            row += 1

            .Cells(row, 0).Text = " Farm Totals"
            .Cells(row, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left

            row += 1

            If Settings.Metric Then
                .Cells(row, 0).Text = "kg per Cycle"
            Else
                .Cells(row, 0).Text = "lbs per Cycle"
            End If
            .Cells(row, 1).Text = Format(DisplayWeight(Farm.WetFeces), "#,##0")
            .Cells(row, 2).Text = Format(DisplayWeight(Farm.Urine), "#,##0")
            .Cells(row, 3).Text = Format(DisplayWeight(Farm.Manure), "#,##0")
            .Cells(row, 4).Text = Format(DisplayWeight(Farm.Fecal_N), "#,##0")
            .Cells(row, 5).Text = Format(DisplayWeight(Farm.Urine_N), "#,##0")
            .Cells(row, 6).Text = Format(DisplayWeight(Farm.Manure_N), "#,##0")
            .Cells(row, 7).Text = Format(DisplayWeight(Farm.Fecal_P), "#,##0")
            .Cells(row, 8).Text = Format(DisplayWeight(Farm.Urine_P), "#,##0")
            .Cells(row, 9).Text = Format(DisplayWeight(Farm.Manure_P), "#,##0")

            row += 1

            ' This row and the next use DisplayTon on the farm's per-cycle ton properties instead
            ' of DisplayWeight, and the label does not change with Settings.Metric.
            .Cells(row, 0).Text = "Tons per Cycle"
            .Cells(row, 1).Text = Format(DisplayTon(Farm.WetFeces_TonsPerCycle), "#,##0")
            .Cells(row, 2).Text = Format(DisplayTon(Farm.Urine_TonsPerCycle), "#,##0")
            .Cells(row, 3).Text = Format(DisplayTon(Farm.Manure_TonsPerCycle), "#,##0")
            .Cells(row, 4).Text = Format(DisplayTon(Farm.Fecal_N_TonsPerCycle), "#,##0")
            .Cells(row, 5).Text = Format(DisplayTon(Farm.Urine_N_TonsPerCycle), "#,##0")
            .Cells(row, 6).Text = Format(DisplayTon(Farm.Manure_N_TonsPerCycle), "#,##0")
            .Cells(row, 7).Text = Format(DisplayTon(Farm.Fecal_P_TonsPerCycle), "#,##0")
            .Cells(row, 8).Text = Format(DisplayTon(Farm.Urine_P_TonsPerCycle), "#,##0")
            .Cells(row, 9).Text = Format(DisplayTon(Farm.Manure_P_TonsPerCycle), "#,##0")

            row += 1

            .Cells(row, 0).Text = "Tons/Animal Unit Per Cycle"
            ' Per-animal-unit values are printed with two decimals, unlike the whole-number
            ' formatting of the rows above.
            .Cells(row, 1).Text = Format(DisplayTon(Farm.WetFeces_TonsPerAUPerCycle), "0.00")
            .Cells(row, 2).Text = Format(DisplayTon(Farm.Urine_TonsPerAUPerCycle), "0.00")
            .Cells(row, 3).Text = Format(DisplayTon(Farm.Manure_TonsPerAUPerCycle), "0.00")
            .Cells(row, 4).Text = Format(DisplayTon(Farm.Fecal_N_TonsPerAUPerCycle), "0.00")
            .Cells(row, 5).Text = Format(DisplayTon(Farm.Urine_N_TonsPerAUPerCycle), "0.00")
            .Cells(row, 6).Text = Format(DisplayTon(Farm.Manure_N_TonsPerAUPerCycle), "0.00")
            .Cells(row, 7).Text = Format(DisplayTon(Farm.Fecal_P_TonsPerAUPerCycle), "0.00")
            .Cells(row, 8).Text = Format(DisplayTon(Farm.Urine_P_TonsPerAUPerCycle), "0.00")
            .Cells(row, 9).Text = Format(DisplayTon(Farm.Manure_P_TonsPerAUPerCycle), "0.00")


            ' Widths add up to the table width: 4 cm for the label column, plus 3 × 1.8 cm for
            ' columns 4, 6 and 9, plus 6 × 1.6 cm for the rest. That gives 4 + 5.4 + 9.6 = 19 cm,
            ' matching the width set below.
            For i = 0 To 9
                Select Case i
                    Case 0
                        .Cols(i).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 4, 6, 9
                        .Cols(i).Width = New C1.C1Preview.Unit(1.8, C1.C1Preview.UnitTypeEnum.Cm)
                    Case Else
                        .Cols(i).Width = New C1.C1Preview.Unit(1.6, C1.C1Preview.UnitTypeEnum.Cm)
                End Select
                .Cols(i).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cols(i).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            Next


            curRowDepth = 0.0F

            ' The height is the row count times 0.5 cm, so a table whose highest written row is 14
            ' has 15 rows and is 7.5 cm tall. Rows.Count includes the blank separator rows, since
            ' they sit below written rows.
            For i = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                curRowDepth += 0.5F
            Next

            .Width = New C1.C1Preview.Unit(19, C1.C1Preview.UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(curRowDepth, C1.C1Preview.UnitTypeEnum.Cm)

            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
        End With

        Return aTable

    End Function

    ''' <summary>
    ''' LocationNames and CattleNames are parallel lists: entry k of each together identifies one
    ''' group, and both must have the same length and order.
    ''' </summary>
    Public Sub GrpRationCompReport(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal LocationNames As ArrayList, ByVal CattleNames As ArrayList)
        With Doc
            Dim aTitle As New C1.C1Preview.RenderTable

            aTitle = ReportTitle(Doc, "Group/Ration Comparison Report", -1)
            .Body.Children.Add(aTitle)

            ' The empty render object adds 0.5 cm of vertical space between the title and the
            ' table.
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))

            Dim aTable As New C1.C1Preview.RenderTable

            ' curX is the table's left offset in centimeters, and the table's Y comes from curY.
            ' Both are module fields.
            curX = 1.295
            aTable = GrpRationCompReportTable(Doc, LocationNames, CattleNames)
            aTable.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
            aTable.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)

            .Body.Children.Add(aTable)

            ' Generate is called only after the title, spacer and table have been added, so
            ' anything added to the body after this call is not in the generated output.
            .Generate()
        End With
    End Sub

    ''' <summary>
    ''' Cells(col, rw) fills the table column by column: column 0 holds the header labels and column
    ''' k holds group k. Each group's CurData must therefore have exactly hdr.Count entries, in
    ''' hdr's order, or values land under the wrong labels.
    ''' </summary>
    Public Function GrpRationCompReportTable(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal LocationNames As ArrayList, ByVal CattleNames As ArrayList) As C1.C1Preview.RenderTable


        Dim aTable As New C1.C1Preview.RenderTable
        Dim hdr As New ArrayList
        Dim cat As clsCattle
        Dim rat As clsRation
        Dim CurData As ArrayList
        Dim ColWidth As Single

        hdr.Add("Group")
        hdr.Add("Ration")
        hdr.Add("Inputted DMI")
        hdr.Add("Predicted DMI")
        hdr.Add("Inputted/Predicted DMI")
        hdr.Add("ME (%Req)")
        hdr.Add("MP (%Req)")
        hdr.Add("Inputted Milk")
        hdr.Add("ME Allowable Milk")
        hdr.Add("MP Allowable Milk")
        hdr.Add("ME Allowable Milk/DMI")
        hdr.Add("MP Allowable Milk/DMI")
        hdr.Add("ME Allowable Gain")
        hdr.Add("MP Allowable Gain")
        hdr.Add("DMI/ME Allowable Gain")
        hdr.Add("DMI/MP Allowable Gain")
        hdr.Add("Diet CP (%DM)")
        hdr.Add("Diet RUP (%DM)")
        hdr.Add("Forage NDF (%DM)")
        hdr.Add("Forage NDF (%BW)")
        hdr.Add("Forage NDF (%NDF)")
        hdr.Add("NDF (%BW)")
        hdr.Add("Bacterial MP (% Total MP)")
        hdr.Add("EE (%DM)")
        hdr.Add("peNDF (%DM)")
        hdr.Add("aNDFom (%DM)")
        hdr.Add("Peptide (%Req)")
        hdr.Add("NH3 (%Req)")
        hdr.Add("Met (%Req)")
        hdr.Add("Lys (%Req)")
        hdr.Add("Ca (%Req)")
        hdr.Add("P (%Req)")
        hdr.Add("Ca Balance (g/day)")
        hdr.Add("P Balance (g/day)")
        ' The IOFC label takes the currency symbol from Settings at build time.
        hdr.Add("IOFC  (" & Settings.CurrencyUnits & "/hd)")
        hdr.Add("Purchased Feed Cost")

        With aTable

            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' The loop runs CattleNames.Count + 1 times. Pass 0 writes the label column, and pass
            ' k writes the group at index k - 1 of both name lists.
            For rw As Integer = 0 To CattleNames.Count
                If rw = 0 Then
                    For col As Integer = 0 To hdr.Count - 1
                        .Cells(col, rw).Text = hdr(col)
                    Next
                Else
                    cat = Farm.Locations(LocationNames(rw - 1)).Cattle(CattleNames(rw - 1))
                    ' The ration is built from the group's recipe and its total dry matter fed;
                    ' its recipe name and purchased cost fill the second and last rows.
                    rat = New clsRation(Farm.Recipes(cat.RecipeName), cat.TotalDMFed)
                    CurData = New ArrayList
                    If Not IsNothing(cat) Then
                        ' Evaluate is called before any result is read, so every figure below
                        ' reflects the group's state after this call.
                        cat.Evaluate(Nothing, -1)
                        CurData.Add(cat.Name)
                        If Not IsNothing(rat) Then
                            CurData.Add(rat.Recipe.Name)
                        Else
                            CurData.Add("None")
                        End If
                        CurData.Add(Format(DisplayWeight(cat.GIT.TotalDMFed), "0.000"))
                        CurData.Add(Format(DisplayWeight(cat.PredDMI), "0.000"))

                        ' Intake as a percent of prediction, for example 22 inputted over 20
                        ' predicted, gives 110.0. A zero prediction prints 0.0 instead of dividing
                        ' by zero, and the same guard pattern repeats for each ratio below.
                        If cat.PredDMI > 0 Then
                            CurData.Add(Format(cat.GIT.TotalDMFed / cat.PredDMI * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        If cat.MEng_Total_Req > 0 Then
                            CurData.Add(Format(cat.GIT.Total_ME / cat.MEng_Total_Req * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        If cat.MP_Total_Req > 0 Then
                            CurData.Add(Format(cat.GIT.MP_Total / cat.MP_Total_Req * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        ' The match is on exact AnimalType strings. Both branches add nine entries
                        ' (milk, ME milk, MP milk, two milk-per-DMI values, four N/A; or five N/A,
                        ' two gains, two DMI-per-gain values), so later rows stay aligned for
                        ' every animal type.
                        Select Case cat.AnimalType
                            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                                CurData.Add(Format(DisplayWeight(cat.MilkProduction), "0.0"))
                                CurData.Add(Format(DisplayWeight(cat.ME_AllowableMilk), "0.0"))
                                CurData.Add(Format(DisplayWeight(cat.MP_AllowableMilk), "0.0"))

                                If cat.GIT.TotalDMFed > 0 Then
                                    ' These two values are milk per unit of dry matter and are not
                                    ' passed through DisplayWeight, unlike the milk amounts just
                                    ' above.
                                    CurData.Add(Format(cat.ME_AllowableMilk / cat.GIT.TotalDMFed, "0.00"))
                                    CurData.Add(Format(cat.MP_AllowableMilk / cat.GIT.TotalDMFed, "0.00"))
                                Else
                                    CurData.Add("0.00")
                                    CurData.Add("0.00")
                                End If

                                CurData.Add("N/A")
                                CurData.Add("N/A")
                                CurData.Add("N/A")
                                CurData.Add("N/A")
                            Case Else
                                CurData.Add("N/A")
                                CurData.Add("N/A")
                                CurData.Add("N/A")
                                CurData.Add("N/A")
                                CurData.Add("N/A")

                                CurData.Add(Format(DisplayWeight(cat.ME_AllowableGain), "0.000"))
                                CurData.Add(Format(DisplayWeight(cat.MP_AllowableGain), "0.000"))

                                ' Feed per unit of gain, for example 8 of dry matter over 1.6 of
                                ' ME allowable gain, gives 5.00. It falls back to 0.00 when the
                                ' gain is zero or negative.
                                If cat.ME_AllowableGain > 0 Then
                                    CurData.Add(Format(cat.GIT.TotalDMFed / cat.ME_AllowableGain, "0.00"))
                                Else
                                    CurData.Add("0.00")
                                End If

                                If cat.MP_AllowableGain > 0 Then
                                    CurData.Add(Format(cat.GIT.TotalDMFed / cat.MP_AllowableGain, "0.00"))
                                Else
                                    CurData.Add("0.00")
                                End If
                        End Select

                        If cat.GIT.TotalDMFed > 0 Then
                            CurData.Add(Format(cat.GIT.Total_CP_Intake / cat.GIT.TotalDMFed * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        ' per_RUP_of_DM is treated as a fraction and scaled by 100, so 0.065
                        ' prints as 6.5, and it has no zero guard because nothing is divided.
                        CurData.Add(Format(cat.GIT.per_RUP_of_DM * 100, "0.0"))

                        If cat.GIT.TotalDMFed > 0 Then
                            CurData.Add(Format(cat.GIT.Total_ForageNDF_Intake / cat.GIT.TotalDMFed * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        ' Forage NDF as a percent of FBW is guarded on FBW rather than dry matter
                        ' fed, and it uses two decimals because it is a smaller share.
                        If cat.FBW > 0 Then
                            CurData.Add(Format(cat.GIT.Total_ForageNDF_Intake / cat.FBW * 100, "0.00"))
                        Else
                            CurData.Add("0.00")
                        End If

                        If cat.GIT.Total_NDF_Intake > 0 Then
                            CurData.Add(Format(cat.GIT.Total_ForageNDF_Intake / cat.GIT.Total_NDF_Intake * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        If cat.FBW > 0 Then
                            CurData.Add(Format(cat.GIT.Total_NDF_Intake / cat.FBW * 100, "0.00"))
                        Else
                            CurData.Add("0.00")
                        End If

                        If cat.GIT.MP_Total > 0 Then
                            CurData.Add(Format(cat.GIT.MP_Bact / cat.GIT.MP_Total * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        If cat.GIT.TotalDMFed > 0 Then
                            ' EE intake is divided by 1000 before the dry-matter division, so an
                            ' EE intake of 900 with 20 of dry matter fed gives 900 / 1000 / 20 ×
                            ' 100 = 4.5.
                            CurData.Add(Format(cat.GIT.Total_EE_Intake / 1000 / cat.GIT.TotalDMFed * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        If cat.GIT.TotalDMFed > 0 Then
                            CurData.Add(Format(cat.GIT.Total_peNDF_Intake / cat.GIT.TotalDMFed * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        ' This is total NDF over dry matter fed, and it fills the row labelled
                        ' aNDFom (%DM).
                        If cat.GIT.TotalDMFed > 0 Then
                            CurData.Add(Format(cat.GIT.Total_NDF_Intake / cat.GIT.TotalDMFed * 100, "0.0"))
                        Else
                            CurData.Add("0.0")
                        End If

                        ' Peptide and NH3 values are printed without scaling, while Ca and P below
                        ' are multiplied by 100. AA_per_Req entries 0 and 1 fill the Met and Lys
                        ' rows in that order.
                        CurData.Add(Format(cat.GIT.Rumen.perPepReq, "0"))
                        CurData.Add(Format(cat.GIT.Rumen.perNH3Req, "0"))
                        CurData.Add(Format(cat.AA_per_Req(0), "0"))
                        CurData.Add(Format(cat.AA_per_Req(1), "0"))
                        CurData.Add(Format(cat.per_Ca_Req * 100, "0"))
                        CurData.Add(Format(cat.per_P_Req * 100, "0"))
                        CurData.Add(Format(cat.Ca_Balance, "0.0"))
                        CurData.Add(Format(cat.P_Balance, "0.0"))

                        ' IOFC depends on AnimalType. Lactating dairy cows use the group's IOFC
                        ' with the farm's net milk price and net animal value. Dual-purpose groups
                        ' show both the location's milk and gain IOFC. Lactating beef cows and dry
                        ' cows get N/A, and all others use the location's gain IOFC.
                        Dim CurLoc As String = cat.Location
                        Select Case cat.AnimalType
                            Case "Lactating Dairy Cow"
                                CurData.Add(Format(cat.IOFC(Farm.NetMilkPrice, Farm.NetAnimalValue), "0.00"))
                            Case "Dual Purpose"
                                ' The gain part is formatted with no format string, so it prints
                                ' in general number format rather than the fixed two decimals of
                                ' the milk part.
                                CurData.Add(Format(Farm.Locations(CurLoc).GroupMilkIOFC(cat.Name), "0.00") & " (milk), " & Format(Farm.Locations(CurLoc).GroupGainIOFC(cat.Name)) & " (gain)")
                            Case "Lactating Beef Cow", "Dry Cow"
                                CurData.Add("N/A")
                            Case Else
                                CurData.Add(Format(Farm.Locations(CurLoc).GroupGainIOFC(cat.Name), "0.00"))
                        End Select

                        ' Purchased cost is shown per day with the currency symbol as a prefix.
                        If Not IsNothing(rat) Then
                            CurData.Add(Settings.CurrencyUnits & Format(rat.TotalPurchasedCost, "0.00") & "/day")
                        Else
                            CurData.Add(Settings.CurrencyUnits & "0.00")
                        End If

                    End If

                    ' Writing CurData at Cells(col, rw) places this group's values down column rw,
                    ' one per header row.
                    For col As Integer = 0 To hdr.Count - 1
                        .Cells(col, rw).Text = CurData(col)
                    Next
                End If
            Next rw

            ' Group columns share 15 cm equally, so three groups get 5 cm each, and with the 4 cm
            ' label column the total is 19 cm, matching the table width.
            ColWidth = 15 / CattleNames.Count

            For col As Integer = 0 To .Cols.Count - 1
                Select Case col
                    Case 0
                        .Cols(col).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
                    Case Else
                        .Cols(col).Width = New C1.C1Preview.Unit(ColWidth, C1.C1Preview.UnitTypeEnum.Cm)
                End Select

                .Cols(col).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cols(col).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            Next

            ' With 36 header rows at 0.5 cm each, the table is 18 cm tall whatever the number of
            ' groups.
            Dim curRowDepth As Single = 0.0F

            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                curRowDepth += 0.5F
            Next

            .Width = New C1.C1Preview.Unit(19, C1.C1Preview.UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(curRowDepth, C1.C1Preview.UnitTypeEnum.Cm)

            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)

        End With

        Return aTable

    End Function
End Module
