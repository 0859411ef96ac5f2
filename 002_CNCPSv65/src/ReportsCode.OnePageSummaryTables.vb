Imports CNCPS_Class_Library
Imports C1.C1Preview
Imports C1.C1Preview.RenderObject
Imports C1.C1Preview.DrawingUtility

Partial Module ReportsCode

#Region "Operations Area"


#Region "OPS"
    ''' <summary>
    ''' Prints the Excretion potential output table.
    ''' </summary>
    ''' <param name="Doc">The report in which to create the table</param>
    ''' <param name="Location">The location being processed</param>
    ''' <param name="Cattle">The cattle being processed</param>
    ''' <returns>Created render table</returns>
    Public Function OPSExcretion(Doc As C1PrintDocument, Location As String, Cattle As String) As RenderTable
        ' The header cell spans rows 0 and 1, so item k lands in table row k + 2. The row-height
        ' loop further down depends on that offset to find the spacer rows.
        Dim OPSExcretionTable As New RenderTable
        Dim Cattle1 As clsCattle = Farm.Locations(Location).Cattle(Cattle)
        ' Items holds the left-column labels and Data holds the right-column values. They are read
        ' by the same index, so every row must add exactly one entry to each list, including every
        ' If/Else branch.
        Dim Items As New ArrayList, Data As New ArrayList
        Dim Height As Single

        'fill array list
        Items.Add("Fecal") : Data.Add(Format$(DisplayWeight(Cattle1.WetFecalProduction), "0") & kgORlbs())
        Items.Add("Urine") : Data.Add(Format$(DisplayWeight(Cattle1.UrineProduction), "0") & kgORlbs())
        ' The two raw weights are summed before conversion, so the total uses the same conversion
        ' as the rows above it.
        Items.Add("TotalManure") : Data.Add(Format$(DisplayWeight(Cattle1.WetFecalProduction + Cattle1.UrineProduction), "0") & kgORlbs())
        ' This blank row becomes table row 5, one of the short spacer rows in the height loop.
        Items.Add("") : Data.Add("")
        Items.Add("Fecal N") : Data.Add(Format$(Cattle1.Fecal_N, "0") & " g")
        Items.Add("Urine N") : Data.Add(Format$(Cattle1.Urinary_N, "0") & " g")
        Items.Add("Total Manure N") : Data.Add(Format$(Cattle1.Fecal_N + Cattle1.Urinary_N, "0") & " g")
        Items.Add("Productive N/Total N")
        ' When there is no N intake, the cell holds a bare "0" with no percent sign instead of
        ' dividing by zero.
        If Cattle1.Total_N_Intake > 0 Then
            ' Example: Productive_N 150 over Total_N_Intake 500 gives 30%.
            Data.Add(Format$(Cattle1.Productive_N / Cattle1.Total_N_Intake * 100F, "0") & "%")
        Else
            Data.Add("0")
        End If
        Items.Add("Productive N/Urinary N")
        If Cattle1.Urinary_N > 0 Then
            ' Shown as a ratio to one, e.g. 150 productive over 200 urinary gives "0.75:1".
            Data.Add(Format$(Cattle1.Productive_N / Cattle1.Urinary_N, "0.00") & ":1")
        Else
            Data.Add("0")
        End If
        Items.Add("Manure N/Total N")
        If Cattle1.Total_N_Intake > 0 Then
            ' Manure N is taken as whatever is not productive, not from the fecal and urinary
            ' sums. With the figures above, 100 − 30 gives 70%.
            Data.Add(Format$(100 - (Cattle1.Productive_N / Cattle1.Total_N_Intake * 100F), "0") & "%")
        Else
            Data.Add("0")
        End If

        ' This blank row becomes table row 12, a spacer.
        Items.Add("") : Data.Add("")
        Items.Add("Fecal P") : Data.Add(Format$(Cattle1.Fecal_P, "0.0") & " g")
        Items.Add("Urine P") : Data.Add(Format$(Cattle1.Urine_P_Req, "0.0") & " g")
        Items.Add("Total Manure P") : Data.Add(Format$(Cattle1.Manure_P, "0.0") & " g")
        Items.Add("Productive P/Total P")
        If Cattle1.Total_P_Intake > 0 Then
            Data.Add(Format$(Cattle1.Productive_P / Cattle1.Total_P_Intake * 100F, "0") & "%")
        Else
            Data.Add("0")
        End If
        Items.Add("Manure P/Total P")
        If Cattle1.Total_P_Intake > 0 Then
            ' Same complement rule as for N: 100 minus the productive P percentage.
            Data.Add(Format$(100 - (Cattle1.Productive_P / Cattle1.Total_P_Intake * 100F), "0") & "%")
        Else
            Data.Add("0")
        End If
        ' This blank row becomes table row 18, the last spacer.
        Items.Add("") : Data.Add("")

        'Add methane from cow
        Select Case Cattle1.AnimalType
            ' Only the label changes with animal type and unit system. The value is always
            ' CH4_per_Unit passed through DisplayPerWeight, with no unit suffix because the unit
            ' is in the label.
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                If Settings.Metric Then
                    Items.Add("CH4 (g/kg Milk)")
                Else
                    Items.Add("CH4 (g/lb Milk)")
                End If
            Case Else
                If Settings.Metric Then
                    Items.Add("CH4 (g/kg Gain)")
                Else
                    Items.Add("CH4 (g/lb Gain)")
                End If
        End Select
        Data.Add(Format$(DisplayPerWeight(Cattle1.CH4_per_Unit), "0.00"))

        ' The label is always added, but the value below is numeric only for lactating cows and
        ' Dry Cow. Every other type shows "N/A" under a Gain label.
        Select Case Cattle1.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow"
                If Settings.Metric Then
                    Items.Add("CO2 (g/kg Milk)")
                Else
                    Items.Add("CO2 (g/lb Milk)")
                End If
            Case Else
                If Settings.Metric Then
                    Items.Add("CO2 (g/kg Gain)")
                Else
                    Items.Add("CO2 (g/lb Gain)")
                End If
        End Select
        ' This match list differs from the one that chose the label, so the two Select blocks must
        ' each still add exactly one entry to keep the lists aligned.
        Select Case Cattle1.AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow"
                Data.Add(Format$(DisplayPerWeight(Cattle1.CO2_per_Unit), "0.00"))
            Case Else
                Data.Add("N/A")
        End Select
        'Adds NH3 Potential - Based on Amadi et al., 2014. 
        ' NH3-N, g/d={24 + [(Total N intake, g/d) + (fermentable OM intake,g/d)] x 0.9. (Eq 7 - Amadi et al., 2014)
        ' Fermentable OM intake can be calculated using equation 1 in Amadi et al., 2014.
        ' For now going to just use the CNCPS opinion that the average NH3 flux to the atmosphere is ~65% of urinary N.
        Items.Add("NH3 Potential") : Data.Add(Format$(0.65 * Cattle1.Urinary_N, "0") & " g")


        'set table options
        With OPSExcretionTable
            ' The table-wide 8-point font uses the program font family. The header cell sets the
            ' same font again on its own style.
            .Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)
            ' The title cell covers two columns and two rows, so the title is vertically centred
            ' in the combined height.
            .Cells(0, 0).Text = "Excretion" : .Cells(0, 0).SpanCols = 2 : .Cells(0, 0).SpanRows = 2 : .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Far : .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center : .Cells(0, 0).Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)

            'fill cells
            Dim A As Integer, C As Integer
            ' Indexes run in parallel. A Data list shorter than Items would fail at CStr(Data(A)).
            For A = 0 To Items.Count - 1
                .Cells(A + 2, 0).Text = CStr(Items(A))
                .Cells(A + 2, 1).Text = CStr(Data(A))
            Next A

            ' The column widths add up to the 5.5 cm table width set below.
            .Cols(0).Width = New Unit(3.5, UnitTypeEnum.Centimeter)
            .Cols(1).Width = New Unit(2, UnitTypeEnum.Centimeter)

            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Far
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Far

            ' Height adds up each row height in centimetres, so the table's declared height
            ' matches its rows.
            Height = 0
            For C = 0 To .Rows.Count - 1
                Select Case C
                    ' Row 1 is the lower half of the title; rows 5, 12 and 18 are the blank items.
                    ' With 20 items there are 22 rows: 4 × 0.1 + 18 × 0.43 = 8.14 cm. Adding or
                    ' removing an item above a spacer moves these indexes.
                    Case 1, 5, 12, 18
                        .Rows(C).Height = New Unit(0.1, UnitTypeEnum.Centimeter)
                        Height = Height + 0.1
                    Case Else
                        .Rows(C).Height = New Unit(0.43, UnitTypeEnum.Centimeter)
                        Height = Height + 0.43
                End Select
            Next C

            .Width = New Unit(5.5, UnitTypeEnum.Centimeter)
            .Height = New Unit(Height, UnitTypeEnum.Centimeter)
            .Style.GridLines.All = New LineDef(Drawing.Color.Black)
        End With

        'return result
        OPSExcretion = OPSExcretionTable
        OPSExcretionTable = Nothing
    End Function

    ''' <summary>
    ''' Prints the diet concentrations output table.
    ''' </summary>
    ''' <param name="Doc">The report in which to create the table</param>
    ''' <param name="Location">The location being processed</param>
    ''' <param name="Cattle">The cattle being processed</param>
    ''' <returns>Created render table</returns>
    Public Function OPSDietConcentrations(Doc As C1PrintDocument, Location As String, Cattle As String) As RenderTable
        ' This table is built with the document passed in, unlike the excretion table.
        Dim OPSDietConcentrationsTable As New RenderTable(Doc)
        Dim Cattle1 As clsCattle = Farm.Locations(Location).Cattle(Cattle)
        Dim Ration1 As clsRation
        Dim Datalist As ArrayList
        Dim Items As ArrayList
        Dim Height As Single
        ' Any exception while building the ration leaves Ration1 as Nothing. Only the DM row reads
        ' Ration1, and it then shows "0.0".
        Try
            Ration1 = New clsRation(Farm.Recipes(Cattle1.RecipeName), Cattle1.TotalDMFed)
        Catch TempError As Exception
            Ration1 = Nothing
        End Try

        'fill array list
        Items = New ArrayList : Datalist = New ArrayList
        Items.Add("DM")
        If Not IsNothing(Ration1) Then
            If Ration1.TotalAsFed > 0 Then
                ' Example: 20 DM over 40 as fed gives "50.0 %DM".
                Datalist.Add(Format$(Ration1.TotalDMFed / Ration1.TotalAsFed * 100.0!, "0.0") & " %DM")
            Else
                Datalist.Add("0.0")
            End If
        Else
            Datalist.Add("0.0")
        End If
        Items.Add("Forage")
        ' Most diet ratios below divide by GIT.TotalDMFed and fall back to a plain zero string
        ' when it is not positive.
        If Cattle1.GIT.TotalDMFed > 0 Then
            Datalist.Add(Format$(Cattle1.GIT.Total_Forage_Intake / Cattle1.GIT.TotalDMFed * 100.0!, "0.0") & " %DM")
        Else
            Datalist.Add("0.0")
        End If
        Items.Add("CP")
        If Cattle1.GIT.TotalDMFed > 0 Then
            Datalist.Add(Format$(Cattle1.GIT.Total_CP_Intake / Cattle1.GIT.TotalDMFed * 100.0!, "0.00") & " %DM")
        Else
            Datalist.Add("0.00")
        End If
        Items.Add("RDP")
        If Cattle1.GIT.TotalDMFed > 0 Then
            Datalist.Add(Format$(Cattle1.GIT.per_RDP_of_DM * 100.0!, "0.00") & " %DM")
        Else
            Datalist.Add("0.00")
        End If
        Items.Add("NDF")
        If Cattle1.GIT.TotalDMFed > 0 Then
            Datalist.Add(Format$(Cattle1.GIT.Total_NDF_Intake / Cattle1.GIT.TotalDMFed * 100.0!, "0.00") & " %DM")
        Else
            Datalist.Add("0.00")
        End If
        Items.Add("Forage NDF")
        If Cattle1.GIT.Total_NDF_Intake <> 0 Then
            Datalist.Add(Format$(Cattle1.GIT.Total_ForageNDF_Intake / Cattle1.GIT.Total_NDF_Intake * 100.0!, "0.00") & " %NDF")
        Else
            Datalist.Add("0.00")
        End If
        ' The second Forage NDF row uses the same intake but divides by FBW, e.g. 6 over 600 gives
        ' "1.00 %FBW".
        Items.Add("Forage NDF")
        If Cattle1.FBW > 0 Then
            Datalist.Add(Format$(Cattle1.GIT.Total_ForageNDF_Intake / Cattle1.FBW * 100.0!, "0.00") & " %FBW")
        Else
            Datalist.Add("0.00")
        End If
        Items.Add("EE")
        If Cattle1.GIT.TotalDMFed > 0 Then
            ' EE intake is divided by 1000 before the ratio, e.g. 600 / 1000 / 20 × 100 gives "3.0
            ' %DM". LCFA and TDN use the same scaling.
            Datalist.Add(Format$(Cattle1.GIT.Total_EE_Intake / 1000.0! / Cattle1.GIT.TotalDMFed * 100.0!, "0.0") & " %DM")
        Else
            Datalist.Add("0.0")
        End If
        Items.Add("LCFA")
        If Cattle1.GIT.TotalDMFed > 0 Then
            Datalist.Add(Format$(Cattle1.GIT.Total_LCFA_Intake / 1000.0! / Cattle1.GIT.TotalDMFed * 100.0!, "0.0") & " %DM")
        Else
            Datalist.Add("0.00")
        End If
        Items.Add("Lys")
        ' Index 1 of AA_to_MP is shown as Lys and index 0 as Met; the ratio row relies on the same
        ' indexes.
        Datalist.Add(Format$(Cattle1.GIT.AA_to_MP(1), "0.00") & " %MP")

        Items.Add("Met")
        Datalist.Add(Format$(Cattle1.GIT.AA_to_MP(0), "0.00") & " %MP")
        Items.Add("Lys:Met")
        If Cattle1.GIT.AA_to_MP(0) > 0 Then
            ' Example: 7.2 over 2.4 gives "3.00". When Met is zero, the row shows "0.00".
            Datalist.Add(Format$(Cattle1.GIT.AA_to_MP(1) / Cattle1.GIT.AA_to_MP(0), "0.00"))
        Else
            Datalist.Add("0.00")
        End If
        Items.Add("TDN")
        If Cattle1.GIT.TotalDMFed > 0 Then
            Datalist.Add(Format$(Cattle1.GIT.TotalAppTDN / 1000.0! / Cattle1.GIT.TotalDMFed * 100.0!, "0.0") & " %DM")
        Else
            Datalist.Add("0.0")
        End If
        ' Energy values go through DisplayPerWeight and then DisplayEnergy. The label text takes
        ' its unit from Settings.EnergyUnits plus perkgORlb().
        Items.Add("ME") : Datalist.Add(Format$(ConversionFunctions.DisplayEnergy(DisplayPerWeight(Cattle1.GIT.ME_Conc)), "0.00") & " " & Settings.EnergyUnits & perkgORlb())
        Select Case Cattle1.AnimalType
            ' The empty case adds no NEm or NEg rows for these types, so their table is two rows
            ' shorter.
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose"
            Case Else
                Items.Add("NEm") : Datalist.Add(Format$(ConversionFunctions.DisplayEnergy(DisplayPerWeight(Cattle1.GIT.NEm_Conc)), "0.00") & " " & Settings.EnergyUnits & perkgORlb())
                Items.Add("NEg") : Datalist.Add(Format$(ConversionFunctions.DisplayEnergy(DisplayPerWeight(Cattle1.GIT.NEg_Conc)), "0.00") & " " & Settings.EnergyUnits & perkgORlb())
        End Select

        ' The carbohydrate fractions are stored as fractions of DM and are multiplied by 100 for
        ' display, with no zero check.
        Items.Add("Sugar (A4)") : Datalist.Add(Format$(Cattle1.GIT.CHO_A4_Conc * 100.0!, "0.0") & " %DM")
        Items.Add("Starch (B1)") : Datalist.Add(Format$(Cattle1.GIT.CHO_B1_Conc * 100.0!, "0.0") & " %DM")
        Items.Add("Sol Fiber (B2)") : Datalist.Add(Format$(Cattle1.GIT.CHO_B2_Conc * 100.0!, "0.0") & " %DM")
        Items.Add("Ferm. Fiber (B3)") : Datalist.Add(Format$(Cattle1.GIT.CHO_B3_Conc * 100.0!, "0.0") & " %DM")
        Items.Add("Lignin (%NDF)") : Datalist.Add(Format$(Cattle1.GIT.Total_Lignin_Intake / Cattle1.TotalDMFed * 100.0!, "0.00") & " %NDF")
        Items.Add("Lignin (%DM)") : Datalist.Add(Format$(Cattle1.GIT.Total_Lignin_Intake * (Cattle1.GIT.Total_NDF_Intake / Cattle1.TotalDMFed) / Cattle1.TotalDMFed * 100.0!, "0.00") & " %DM")
        Items.Add("NFC") : Datalist.Add(Format$(Cattle1.GIT.DietNFCConc * 100, "0.0") & " %DM")

        ' NDF intake is scaled by 1000 to match uNDF intake, e.g. 2000 / (5 × 1000) × 100 gives
        ' "40.00 %NDF".
        Items.Add("uNDF (%NDF)") : Datalist.Add(Format$(Cattle1.GIT.Total_uNDF_Intake / (Cattle1.GIT.Total_NDF_Intake * 1000) * 100, "0.00") & " %NDF")
        Items.Add("uNDF (%DM)") : Datalist.Add(Format$(Cattle1.GIT.Total_uNDF_Intake / (Cattle1.GIT.TotalDMFed * 1000) * 100, "0.00") & " %DM")
        Items.Add("CHO Ferm.") : Datalist.Add(Format$(Cattle1.GIT.Rumen.CHO_Ferm_perDM * 100, "0.0") & " %DM")
        ' A row with an empty label continues the item above it, giving the same quantity in a
        ' second unit. This pattern repeats for each fermentation, monensin and chromium pair.
        Items.Add("") : Datalist.Add(Format$(Cattle1.GIT.Rumen.CHO_Ferm_perCHO * 100, "0.0") & " %CHO")
        Items.Add("NDF Ferm.") : Datalist.Add(Format$(Cattle1.GIT.Rumen.NDF_Ferm_perDM * 100, "0.0") & " %DM")
        Items.Add("") : Datalist.Add(Format$(Cattle1.GIT.Rumen.NDF_Ferm_perNDF * 100, "0.0") & " %NDF")

        Items.Add("Starch Ferm.") : Datalist.Add(Format$(Cattle1.GIT.Rumen.Starch_Ferm_perDM * 100, "0.0") & " %DM")
        Items.Add("") : Datalist.Add(Format$(Cattle1.GIT.Rumen.Starch_Ferm_perStarch * 100, "0.0") & " %Starch")
        Items.Add("Sol. Fiber Ferm.") : Datalist.Add(Format$(Cattle1.GIT.Rumen.SolFiber_Ferm_perDM * 100, "0.0") & " %DM")
        Items.Add("") : Datalist.Add(Format$(Cattle1.GIT.Rumen.SolFiber_Ferm_perSolFiber * 100, "0.0") & " %Sol Fiber")
        Items.Add("Sugar Ferm.") : Datalist.Add(Format$(Cattle1.GIT.Rumen.Sugar_Ferm_perDM * 100, "0.0") & " %DM")
        Items.Add("") : Datalist.Add(Format$(Cattle1.GIT.Rumen.Sugar_Ferm_perSugar * 100, "0.0") & " %Sugar")

        Items.Add("DCAD1") : Datalist.Add(Format$(Cattle1.DCAD1, "0") & " meq/kg")
        ' Unlike the excretion table, blank rows here get the full 0.45 cm height, because only
        ' row 1 is shortened.
        Items.Add("") : Datalist.Add("")

        Items.Add("Monensin") : Datalist.Add(Format$(Cattle1.GIT.Monensin_Total, "0.00") & " mg/hd")
        Items.Add("") : Datalist.Add(Format$(Cattle1.GIT.Monensin_DietConc, "0.00") & " ppm")

        Items.Add("") : Datalist.Add("")
        Items.Add("Chromium") : Datalist.Add(Format$(Cattle1.GIT.Chromium_Total, "0.00") & " mg/hd")
        Items.Add("") : Datalist.Add(Format$(Cattle1.GIT.Chromium_DietConc, "0.00") & " ppm")

        'Table Options
        With OPSDietConcentrationsTable
            .Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)
            ' The title cell spans two rows, so the first item lands in row 2, as in the excretion
            ' table.
            .Cells(0, 0).Text = "Diet Concentrations" : .Cells(0, 0).SpanCols = 2 : .Cells(0, 0).SpanRows = 2 : .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Far : .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center : .Cells(0, 0).Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)

            'fill cells
            Dim A As Integer, C As Integer
            ' Items and Datalist must have equal counts for the CStr(Datalist(A)) lookup to
            ' succeed.
            For A = 0 To Items.Count - 1
                .Cells(A + 2, 0).Text = CStr(Items(A))
                .Cells(A + 2, 1).Text = CStr(Datalist(A))
            Next A

            ' 3 cm plus 2.5 cm fills the 5.5 cm table width.
            .Cols(0).Width = New Unit(3, UnitTypeEnum.Centimeter)
            .Cols(1).Width = New Unit(2.5, UnitTypeEnum.Centimeter)

            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Far
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Far

            Height = 0
            For C = 0 To .Rows.Count - 1
                Select Case C
                    ' Only the lower half of the title is short. With NEm and NEg present there
                    ' are 44 rows: 0.25 + 43 × 0.45 = 19.6 cm. Without them there are 42 rows,
                    ' giving 18.7 cm.
                    Case 1
                        .Rows(C).Height = New Unit(0.25, UnitTypeEnum.Centimeter)
                        Height = Height + 0.25
                    Case Else
                        .Rows(C).Height = New Unit(0.45, UnitTypeEnum.Centimeter)
                        Height = Height + 0.45
                End Select
            Next C

            .Width = New Unit(5.5, UnitTypeEnum.Centimeter)
            .Height = New Unit(Height, UnitTypeEnum.Centimeter)
            ' Every cell, including the spanned title and blank rows, gets a black border.
            .Style.GridLines.All = New LineDef(Drawing.Color.Black)
        End With

        'Return Results
        OPSDietConcentrations = OPSDietConcentrationsTable
        ' The function result already holds the table, so clearing the local variable does not
        ' affect what is returned.
        OPSDietConcentrationsTable = Nothing
    End Function

#End Region


#End Region


End Module
