Imports C1.C1Preview
Imports CNCPS_Class_Library


Partial Module ReportsCode

#Region "Main Report"

    ''' <summary>
    ''' Every table is built and positioned first and is only added to Doc.Body once the cost line
    ''' is known; Doc.Generate then renders the page. Location and Cattle are used as keys into
    ''' Farm.Locations and its Cattle collection.
    ''' </summary>
    Public Sub OnePageSummary(ByVal Doc As Global.C1.C1Preview.C1PrintDocument, ByVal Location As String, ByVal Cattle As String)

        Dim summaryTitle As New RenderTable
        Dim summary2 As New RenderTable
        Dim NutBalance As New RenderTable
        Dim DietValues As New RenderTable
        Dim DietConcentration As New RenderTable
        Dim RationTable As New RenderTable
        Dim currY As Single

        With Doc
            '//Labels Report
            Dim Animal As CNCPS_Class_Library.clsCattle = Farm.Locations(Location).Cattle(Cattle)
            ' The title and the Summary block go into the flow ahead of the positioned tables,
            ' with a half-centimetre spacer between them.
            summaryTitle = ReportTitle(Doc, "One Page Summary")

            '//Nutrient Balance and deficiencies Report
            summary2 = Summary(Doc, Location, Cattle, -1)


            '//Nutrient Balance
            .Body.Children.Add(summaryTitle)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
            .Body.Children.Add(summary2)

            ' Each section advances the main form's progress by 5. There are six steps in all, so
            ' this report adds 30 to the progress count.
            MainForm.IncrementProgress(5)


            NutBalance = New RenderTable
            DietValues = New RenderTable
            DietConcentration = New RenderTable
            RationTable = New RenderTable()
            ' currY keeps the top edge of the first column so that the second and third columns
            ' can start level with it.
            currY = curY


            '//Nutrient Balance (denstiry and deficiencies)
            NutBalance = OPSNutrientBalances(Doc, Location, Cattle)
            NutBalance.X = New Unit(curX, UnitTypeEnum.Cm)
            NutBalance.Y = New Unit(curY, UnitTypeEnum.Cm)
            ' Tables in the left column are stacked with a 0.3 cm gap. For example, an 11-row
            ' balance table is 5.25 cm tall, so DietValues starts 5.55 cm below the top of
            ' NutBalance.
            curY += NutBalance.Height.Value + 0.3

            MainForm.IncrementProgress(5)

            '//Diet Values Table (MP, Urea Cost, ME, Rumen pH, Feed:Gain Production, FCM Milk, Milk:Feed Ratio,
            '// IOFC, IOPurFC)
            DietValues = OPSDietValues(Doc, Location, Cattle)
            DietValues.X = New Unit(curX, UnitTypeEnum.Cm)
            DietValues.Y = New Unit(curY, UnitTypeEnum.Cm)
            curY += DietValues.Height.Value + 0.3

            MainForm.IncrementProgress(5)

            Dim Excretion As RenderTable '//Excretion
            Excretion = New RenderTable()
            Excretion = OPSExcretion(Doc, Location, Cattle)
            Excretion.X = New Unit(curX, UnitTypeEnum.Cm)
            Excretion.Y = New Unit(curY, UnitTypeEnum.Cm)

            ' Moves right by the balance table width plus a 0.25 cm gutter (5.5 + 0.25 = 5.75
            ' cm) and resets curY, so the concentration table starts a second column. Excretion
            ' stays in the left column under DietValues.
            curX += NutBalance.Width.Value + 0.25
            curY = currY

            MainForm.IncrementProgress(5)
            '//Diet Requirements (Amount fed and NE,ME, MP, NDF, Ca, P,...)
            DietConcentration = OPSDietConcentrations(Doc, Location, Cattle)
            DietConcentration.X = New Unit(curX, UnitTypeEnum.Cm)
            DietConcentration.Y = New Unit(curY, UnitTypeEnum.Cm)
            ' The third column, which holds the ration, begins a further 0.25 cm past the
            ' concentration table.
            curX += DietConcentration.Width.Value + 0.25
            curY = currY


            MainForm.IncrementProgress(5)

            '//Ration table
            RationTable = OPSRation(Doc, Location, Cattle)
            RationTable.X = New Unit(curX, UnitTypeEnum.Cm)
            RationTable.Y = New Unit(curY, UnitTypeEnum.Cm)
            ' curY moves below the ration only when the ration has rows. The cost line therefore
            ' sits 0.5 cm under a non-empty ration, or at the column top otherwise. curX and curY
            ' keep these values after the call returns.
            If RationTable.Rows.Count > 0 Then
                curY += RationTable.Height.Value + 0.5
            End If

            MainForm.IncrementProgress(5)

            Dim CostInfo As New RenderText()
            Dim CostControl As Single
            Dim rat As clsRation

            ' Any exception while building the ration from the animal's recipe and dry matter fed
            ' leaves rat as Nothing. That drops the cost line instead of stopping the report.
            Try
                rat = New clsRation(Farm.Recipes(Animal.RecipeName), CType(Animal.TotalDMFed, Single))
            Catch ex As Exception
                rat = Nothing
            End Try

            If Not rat Is Nothing Then
                If Settings.Metric = True Then
                    CostControl = rat.TotalCostPerTon
                Else
                    ' In non-metric mode the per-ton cost is scaled by 0.907441, so 100.00 prints
                    ' as 90.74. In metric mode TotalCostPerTon prints unchanged.
                    CostControl = CSng(0.907441 * rat.TotalCostPerTon)
                End If
                CostInfo.Text = " Cost/Ton As-Fed (All Feeds):  " & Settings.CurrencyUnits & Format(CostControl, "0.00")
                CostInfo.Style.Font = New Font(Settings.ProgramFont.Name, 10)
                CostInfo.X = New Unit(curX, UnitTypeEnum.Cm)
                CostInfo.Y = New Unit(curY, UnitTypeEnum.Cm)
            End If
            .Body.Children.Add(NutBalance)
            .Body.Children.Add(DietValues)
            .Body.Children.Add(Excretion)
            .Body.Children.Add(DietConcentration)
            ' An empty ration table is left out of the body, and the cost text is added only when
            ' a ration object was built.
            If RationTable.Rows.Count > 0 Then
                .Body.Children.Add(RationTable)
            End If
            If Not rat Is Nothing Then .Body.Children.Add(CostInfo)
            ' Generate is called once, after all children are added, so the page renders with
            ' every table in place.
            .Generate()
        End With
    End Sub

    ''' <summary>
    ''' Builds a three-column table of eight nutrients. Labels, Values and Required are parallel
    ''' lists, and index i of each fills row i + 3.
    ''' </summary>
    Public Function OPSNutrientBalances(ByVal Doc As Global.C1.C1Preview.C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim Labels, Values, Required As ArrayList
        Dim table As New RenderTable()
        Dim i As Integer
        Dim Animal As CNCPS_Class_Library.clsCattle = Farm.Locations(Location).Cattle(Cattle)

        Labels = New ArrayList
        Values = New ArrayList
        Required = New ArrayList

        Labels.Add("ME")
        Values.Add(Format(ConversionFunctions.DisplayEnergy(Animal.MEng_Total_Bal), "0.0") & " " & Settings.EnergyUnits)
        ' Percent of requirement is supply divided by requirement times 100, rounded to a whole
        ' number; for example, 52 supplied against 50 required prints 104. A requirement of zero
        ' or less prints 0 instead of dividing.
        If Animal.MEng_Total_Req > 0 Then
            Required.Add(Format(Animal.MEng_Total_Supply / Animal.MEng_Total_Req * 100, "0"))
        Else
            Required.Add("0")
        End If

        Labels.Add("MP")
        Values.Add(Format(Animal.MP_Total_Bal, "0") & " g")
        If Animal.MP_Total_Req > 0 Then
            Required.Add(Format(Animal.MP_Total_Supply / Animal.MP_Total_Req * 100, "0"))
        Else
            Required.Add("0")
        End If

        Labels.Add("Rum. NH3-N")
        Values.Add(Format(Animal.GIT.Rumen.FCBact_NH3_Balance, "0") & " g")
        Required.Add(Format(Animal.GIT.Rumen.perNH3Req, "0"))

        Labels.Add("peNDF")
        Values.Add(Format(ConversionFunctions.DisplayWeight(Animal.peNDF_Balance), "0.0") & ConversionFunctions.kgORlbs())
        Required.Add(Format(Animal.per_peNDF_Req, "0"))

        Labels.Add("MP Lys")
        ' Index 1 of the amino acid arrays is shown as lysine and index 0 as methionine, so these
        ' two rows appear in reverse index order.
        Values.Add(Format(Animal.AA_MP_Balance(1), "0.0") & " g")
        Required.Add(Format(Animal.AA_per_Req(1), "0.0"))

        Labels.Add("MP Met")
        Values.Add(Format(Animal.AA_MP_Balance(0), "0.0") & " g")
        Required.Add(Format(Animal.AA_per_Req(0), "0.0"))

        Labels.Add("Ca")
        Values.Add(Format(Animal.Ca_Balance, "0.00") & " g")
        ' The "0%" format multiplies by 100 and appends a percent sign, so a per_Ca_Req of 1.05
        ' prints as 105%. The rows above print bare numbers instead.
        Required.Add(Format(Animal.per_Ca_Req, "0%"))

        Labels.Add("P")
        Values.Add(Format(Animal.P_Balance, "0.00") & " g")
        Required.Add(Format(Animal.per_P_Req, "0%"))

        With table
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = "Nutrient Balances"
            ' The title cell spans all three columns and rows 0 and 1. That is why the header is
            ' row 2 and the data starts at row 3.
            .Cells(0, 0).SpanCols = 3
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 0).Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)

            .Cells(2, 0).Text = "Nutrient"
            .Cells(2, 1).Text = "Balance"
            .Cells(2, 2).Text = "%Req"


            For i = 0 To Labels.Count - 1
                .Cells(i + 3, 0).Text = Labels(i)
                .Cells(i + 3, 1).Text = Values(i)
                .Cells(i + 3, 2).Text = Required(i)
            Next

            .Cols(0).Width = New Unit(2, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(2, UnitTypeEnum.Cm)
            .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Cm)
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Center
            ' Row 1, the lower half of the title span, is 0.25 cm tall and every other row is 0.5
            ' cm. With eight nutrients that gives 10 × 0.5 + 0.25 = 5.25 cm, which is stored as
            ' the table height for the caller's stacking.
            Dim heigthCount As Single = 0
            For i = 0 To .Rows.Count - 1
                If i <> 1 Then
                    .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    heigthCount += 0.5
                Else
                    .Rows(i).Height = New Unit(0.25, UnitTypeEnum.Cm)
                    heigthCount += 0.25
                End If
            Next
            ' The 5.5 cm width equals the column widths (2 + 2 + 1.5), and the caller uses it to
            ' place the next column.
            .Width = New Unit(5.5, UnitTypeEnum.Cm)
            .Height = New Unit(heigthCount, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return table
    End Function

    ''' <summary>
    ''' Builds a two-column label and value table whose rows depend on Animal.AnimalType. The two
    ''' lists grow in step, so row i always pairs Labels(i) with Values(i).
    ''' </summary>
    Public Function OPSDietValues(ByVal Doc As Global.C1.C1Preview.C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim table As New RenderTable(Doc)
        Dim Animal As CNCPS_Class_Library.clsCattle = Farm.Locations(Location).Cattle(Cattle)
        Dim Values As ArrayList
        Dim Labels As New ArrayList
        Values = New ArrayList

        Labels.Add("Total ME Avail.")
        Values.Add(Format(Animal.GIT.Total_ME, "0.00") & " Mcal/day")

        Labels.Add("Total MP Avail.")
        Values.Add(Format(Animal.GIT.MP_Total, "0") & " g/day")

        Labels.Add("MP Bact")
        If Animal.GIT.MP_Total > 0 Then
            Values.Add(Format(Animal.GIT.MP_Bact / Animal.GIT.MP_Total * 100, "0.0") & " %MP")
        Else
            Values.Add(Format(0, "0.0") & " %MP")
        End If

        ' Lactating types show allowable milk and growing types show allowable gain. All other
        ' types, including Dry Cow, fall back to the ME balance.
        Select Case Animal.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose"
                Labels.Add("ME Milk Prod")
                Values.Add(Format(ConversionFunctions.DisplayWeight(Animal.ME_AllowableMilk), "0.0") & ConversionFunctions.kgORlbs() & "/day")

            Case "Replacement Heifer", "Growing/Finishing"
                Labels.Add("ME Gain Prod")
                Values.Add(Format(ConversionFunctions.DisplayWeight(Animal.ME_AllowableGain), "0.0") & ConversionFunctions.kgORlbs() & "/day")

            Case Else
                Labels.Add("ME Bal")
                Values.Add(Format(ConversionFunctions.DisplayEnergy(Animal.MEng_Total_Bal), "0.0") & " " & Settings.EnergyUnits)
        End Select

        ' Only the lactating types get the extra MUN row, so this block adds two rows for them and
        ' one for every other type.
        Select Case Animal.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose"
                Labels.Add("MP Milk Prod")
                Values.Add(Format(ConversionFunctions.DisplayWeight(Animal.MP_AllowableMilk), "0.0") & ConversionFunctions.kgORlbs() & "/day")

                Labels.Add("MUN (mg/dl)")
                Values.Add(Format(Animal.MUN, "0.0"))

            Case "Replacement Heifer", "Growing/Finishing"
                Labels.Add("MP Gain Prod")
                Values.Add(Format(ConversionFunctions.DisplayWeight(Animal.MP_AllowableGain), "0.0") & ConversionFunctions.kgORlbs() & "/day")

            Case Else
                Labels.Add("MP Bal")
                Values.Add(Format(Animal.MP_Total_Bal, "0.0") & " g")
        End Select

        Labels.Add("Urea Cost")
        Values.Add(Format(ConversionFunctions.DisplayEnergy(Animal.Urea_Cost), "0.00") & " " & Settings.EnergyUnits)

        Labels.Add("Rumen pH")
        Values.Add(Format(Animal.GIT.Rumen.pH, "0.00"))

        Select Case Animal.AnimalType
            Case "Replacement Heifer", "Growing/Finishing"
                Labels.Add("Feed:Gain")
                ' Feed:Gain divides dry matter fed by the smaller of the ME and MP allowable
                ' gains; for example, 8 / min(1.2, 1.0) = 8.00. A limiting gain of zero or less
                ' prints 0.00.
                If Math.Min(Animal.ME_AllowableGain, Animal.MP_AllowableGain) > 0 Then
                    Values.Add(Format(Animal.GIT.TotalDMFed / Math.Min(Animal.ME_AllowableGain, Animal.MP_AllowableGain), "0.00"))
                Else
                    Values.Add("0.00")
                End If

            ' Dry Cow adds no efficiency row at all.
            Case "Dry Cow"

            Case Else
                Labels.Add("Milk:Feed")
                ' Every other type, not only the lactating ones, gets Milk:Feed: the smaller
                ' allowable milk divided by dry matter fed, e.g. min(40, 36) / 20 = 1.80. It
                ' prints 0.00 when nothing is fed.
                If Animal.GIT.TotalDMFed > 0 Then
                    Values.Add(Format(Math.Min(Animal.ME_AllowableMilk, Animal.MP_AllowableMilk) / Animal.GIT.TotalDMFed, "0.00"))
                Else
                    Values.Add("0.00")
                End If
        End Select

        ' The income over feed cost rows use the farm's net milk price and net animal value. They
        ' appear only for Lactating Dairy Cow, Replacement Heifer and Growing/Finishing.
        Select Case Animal.AnimalType
            Case "Lactating Dairy Cow", "Replacement Heifer", "Growing/Finishing"
                Labels.Add("IOFC (" & Settings.CurrencyUnits & "/Head)")
                Values.Add(Format(Animal.IOFC(Farm.NetMilkPrice, Farm.NetAnimalValue), "0.00"))

                Labels.Add("IOPurFC  (" & Settings.CurrencyUnits & "/Head)")
                Values.Add(Format(Animal.IOpurFC(Farm.NetMilkPrice, Farm.NetAnimalValue), "0.00"))
        End Select

        With table
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)

            Dim i As Integer
            For i = 0 To Labels.Count - 1
                .Cells(i, 0).Text = Labels(i)
                .Cells(i, 1).Text = Values(i)
            Next

            .Cols(0).Width = New Unit(3, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(2.5, UnitTypeEnum.Cm)
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center

            ' Every row is 0.5 cm tall, so the height follows the row count. A Lactating Dairy Cow
            ' gets 11 rows and 5.5 cm; a Dry Cow gets 7 rows and 3.5 cm.
            Dim heigthCount As Single = 0
            For i = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Cm)
                heigthCount += 0.5
            Next

            ' The width matches the columns (3 + 2.5 = 5.5 cm), the same as the balance table, so
            ' both left-column tables line up.
            .Width = New Unit(5.5, UnitTypeEnum.Cm)
            .Height = New Unit(heigthCount, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return table
    End Function

#End Region

End Module
