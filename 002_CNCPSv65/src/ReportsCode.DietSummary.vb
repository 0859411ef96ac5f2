Option Strict Off
Option Explicit On
Imports C1.C1Preview
Imports C1.C1Preview.RenderText
Imports CNCPS_Class_Library
Imports NumerixWrapper
Imports System.Math
Partial Module ReportsCode

#Region "Common Routines"

    ''' <summary>
    ''' Builds the "Ration Fed" table for one cattle group: a two-row title, a DM/AF label row, a
    ''' column-header row, one row per ration ingredient and a totals row. If the ration cannot be
    ''' built, it returns a table with no rows, and DietSummary treats that row count of zero as "no
    ''' ration".
    ''' </summary>
    Function OPSRation(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim RecName As String
        Dim Group As CNCPS_Class_Library.clsCattle
        Dim aRec As clsRation
        Dim MyTable As New RenderTable(Doc)

        Group = Farm.Locations(Location).Cattle(Cattle)

        Try
            ' The ration is rebuilt from the group's recipe, scaled to the group's total dry
            ' matter fed. Any exception, including a recipe name missing from Farm.Recipes, leaves
            ' aRec as Nothing instead of stopping the report.
            aRec = New clsRation(Farm.Recipes(Group.RecipeName), Group.TotalDMFed)
        Catch ex As Exception
            'If doing a Composites Report then the Recipes screen is not displayed and the StdRecipes get added. Therefore, we just return a blank.
            aRec = Nothing
        End Try


        ' The returned table has no cells and no explicit size, so callers must check the row
        ' count before using its Width or Height.
        If (aRec Is Nothing) Then Return MyTable

        RecName = ""
        With MyTable
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = "Ration Fed"
            ' The title cell covers all five columns and rows 0–1, so rows 0 and 1 exist for the
            ' height loop below even though only cell (0,0) gets text.
            .Cells(0, 0).SpanCols = 5
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 0).Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' Row 2 labels only the two weight columns (DM and AF). The first three cells get
            ' empty text so the row has a cell under every column.
            .Cells(2, 0).Text = ""
            .Cells(2, 1).Text = ""
            .Cells(2, 2).Text = ""
            .Cells(2, 3).Text = "DM"
            .Cells(2, 4).Text = "AF"
            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 4).Style.TextAlignHorz = AlignHorzEnum.Center

            .Cells(3, 0).Text = "Ingredient"
            .Cells(3, 1).Text = Settings.CurrencyUnits & "/hd"
            .Cells(3, 2).Text = "%DM"
            ' Both weight columns carry the same unit header; only the DM/AF labels in row 2 tell
            ' them apart.
            If Settings.Metric Then
                .Cells(3, 3).Text = "kg/day"
            Else
                .Cells(3, 3).Text = "lbs/day"
            End If
            If Settings.Metric Then
                .Cells(3, 4).Text = "kg/day"
            Else
                .Cells(3, 4).Text = "lbs/day"
            End If
            .Cells(3, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(3, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(3, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(3, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(3, 4).Style.TextAlignHorz = AlignHorzEnum.Center

            Dim i As Integer
            If (Not aRec Is Nothing) Then
                For i = 0 To aRec.NumFeeds - 1
                    ' A ration entry may be a plain feed or a composite. Either way its ID becomes
                    ' the key for the per-ingredient cost and weight lookups and for Farm.Feeds.
                    If TypeOf aRec.Feeds(i) Is clsFeed Then
                        RecName = (CType(aRec.Feeds(i), clsFeed)).ID
                    ElseIf TypeOf aRec.Feeds(i) Is clsComposite Then
                        RecName = (CType(aRec.Feeds(i), clsComposite)).ID
                    End If
                    .Cells(i + 4, 0).Text = RecName
                    .Cells(i + 4, 1).Text = Format(aRec.Cost(RecName), "0.00")
                    ' Percent dry matter comes from the farm's feed library by ID, not from the
                    ' ration object.
                    .Cells(i + 4, 2).Text = Format(Farm.Feeds(RecName).DM, "0.0")
                    ' Weights pass through DisplayWeight so they follow the metric or imperial
                    ' setting named in the header.
                    .Cells(i + 4, 3).Text = Format(DisplayWeight(aRec.DMFed(RecName)), "0.00")
                    .Cells(i + 4, 4).Text = Format(DisplayWeight(aRec.AsFed(RecName)), "0.00")
                Next
                ' The totals row sits directly after the last feed row. For example, with 3 feeds
                ' the feed rows are 4–6 and totals are in row 7, giving 8 rows.
                .Cells(aRec.NumFeeds + 4, 0).Text = "Totals"
                .Cells(aRec.NumFeeds + 4, 1).Text = Format(aRec.TotalCost, "0.00")
                .Cells(aRec.NumFeeds + 4, 2).Text = Format(aRec.Total_DM_per, "0.0")
                .Cells(aRec.NumFeeds + 4, 3).Text = Format(DisplayWeight(aRec.TotalDMFed), "0.00")
                .Cells(aRec.NumFeeds + 4, 4).Text = Format(DisplayWeight(aRec.TotalAsFed), "0.00")
            End If

            .Cols(0).Width = New Unit(4.59, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(1, UnitTypeEnum.Cm)
            .Cols(2).Width = New Unit(1, UnitTypeEnum.Cm)
            .Cols(3).Width = New Unit(1, UnitTypeEnum.Cm)
            .Cols(4).Width = New Unit(1, UnitTypeEnum.Cm)
            CType(.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            CType(.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            CType(.Cols(2), TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            CType(.Cols(3), TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            CType(.Cols(4), TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            CType(.Cols(0), TableVector).Style.TextAlignVert = AlignVertEnum.Center
            CType(.Cols(1), TableVector).Style.TextAlignVert = AlignVertEnum.Center
            CType(.Cols(2), TableVector).Style.TextAlignVert = AlignVertEnum.Center
            CType(.Cols(3), TableVector).Style.TextAlignVert = AlignVertEnum.Center
            CType(.Cols(4), TableVector).Style.TextAlignVert = AlignVertEnum.Center

            ' The height is summed by hand so it is known before rendering, because DietSummary
            ' uses Height.Value to place the cost text below the table. With 8 rows: 2×0.25 +
            ' 2×0.5 + 4×0.75 = 4.5 cm.
            Dim TableHeight As Single = 0
            Dim r As Integer
            For r = 0 To CType(.Rows, TableVectorCollection).Count - 1
                If r < 2 Then
                    .Rows(r).Height = New Unit(0.25, UnitTypeEnum.Cm)
                    TableHeight += 0.25
                ElseIf r >= 2 And r < 4 Then
                    .Rows(r).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    TableHeight += 0.5!
                Else
                    .Rows(r).Height = New Unit(0.75, UnitTypeEnum.Cm)
                    TableHeight += 0.75
                End If
            Next

            ' 8.59 cm equals the sum of the column widths (4.59 + 4×1). DietSummary adds this
            ' value to curX to start the next block.
            .Width = New Unit(8.59, UnitTypeEnum.Cm)
            .Height = New Unit(TableHeight, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        Return MyTable
    End Function

    ''' <summary>
    ''' Adds the report title and group summary to the document flow, then lays out the ration
    ''' table, cost per ton, macro-nutrient table and minerals table at absolute positions from the
    ''' shared cursor. The three tables sit side by side with their tops aligned, and the document
    ''' is generated last.
    ''' </summary>
    Sub DietSummary(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String)
        Dim aTable As RenderTable
        Dim Macros As RenderTable
        Dim Minerals As RenderTable
        Dim Other As RenderTable
        Dim Group As CNCPS_Class_Library.clsCattle
        Dim myText As RenderText
        Dim Cost As Single
        Dim aRec As clsRation
        Dim OPS As Single

        With Doc
            Dim Title As New RenderTable
            Dim DietSum As New RenderTable
            Title = ReportTitle(Doc, "Diet Summary")
            DietSum = Summary(Doc, Location, Cattle)
            .Body.Children.Add(Title)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(DietSum)

            aTable = New RenderTable
            Macros = New RenderTable
            Minerals = New RenderTable
            Other = New RenderTable

            ' Remembers the top edge so every column of the layout can start at the same height.
            OPS = curY
            aTable = OPSRation(Doc, Location, Cattle)
            aTable.X = New Unit(curX, UnitTypeEnum.Cm)
            aTable.Y = New Unit(curY, UnitTypeEnum.Cm)
            ' The cost text goes 0.5 cm below the ration table. If there is no ration table, curY
            ' is unchanged and the cost text sits at the top.
            If CType(aTable.Rows, TableVectorCollection).Count > 0 Then curY += aTable.Height.Value + 0.5

            myText = New RenderText
            Group = Farm.Locations(Location).Cattle(Cattle)
            Try
                ' The ration is built again here with the same failure handling as OPSRation, so
                ' the cost text appears only when a ration exists.
                aRec = New clsRation(Farm.Recipes(Group.RecipeName), Group.TotalDMFed)
            Catch ex As Exception
                aRec = Nothing
            End Try
            If (Not aRec Is Nothing) Then
                If Settings.Metric Then
                    Cost = aRec.TotalCostPerTon
                Else
                    ' For non-metric output the per-ton cost is scaled by 0.907441, so 200.00
                    ' becomes 181.49.
                    Cost = aRec.TotalCostPerTon * 0.907441
                End If
                myText.Text = "Cost/ton_AsFed:  " & Settings.CurrencyUnits & Format(Cost, "0.00")
                myText.Style.Font = New Font(Settings.ProgramFont.Name, 12)
                myText.X = New Unit(curX, UnitTypeEnum.Cm)
                myText.Y = New Unit(curY, UnitTypeEnum.Cm)
            End If

            ' The cursor moves right past the ration table (plus a 0.25 cm gap) only when that
            ' table has rows. Otherwise the macros table takes the ration table's place at the
            ' left.
            If CType(aTable.Rows, TableVectorCollection).Count > 0 Then
                curX += aTable.Width.Value + 0.25
                curY = OPS
            End If

            Macros = DietSummaryMacros(Doc, Location, Cattle)
            Macros.X = New Unit(curX, UnitTypeEnum.Cm)
            Macros.Y = New Unit(curY, UnitTypeEnum.Cm)

            ' Advances by the macros table's fixed 5.5 cm width and returns to the top so the
            ' minerals table starts level with the other tables.
            curX += Macros.Width.Value + 0.25
            curY = OPS

            Minerals = DietSummaryMinerals(Doc, Location, Cattle)
            Minerals.X = New Unit(curX, UnitTypeEnum.Cm)
            Minerals.Y = New Unit(curY, UnitTypeEnum.Cm)
            ' curY is left 0.25 cm below the minerals table, and curX stays at the minerals
            ' column, for whatever the document places next.
            curY += Minerals.Height.Value + 0.25

            ' Blocks are added only after all positions are computed. Each one carries its own X
            ' and Y, so the order of adding does not set the layout. The empty ration table is
            ' left out.
            If CType(aTable.Rows, TableVectorCollection).Count > 0 Then
                .Body.Children.Add(aTable)
            End If
            If (Not aRec Is Nothing) Then .Body.Children.Add(myText)
            .Body.Children.Add(Macros)
            .Body.Children.Add(Minerals)

            ' Generates the document after all blocks have been added.
            .Generate()
        End With
    End Sub

    ''' <summary>
    ''' Builds a three-column table listing nutrients on a dry-matter (DM) and an as-fed (AF) basis.
    ''' Most DM values are the group's GIT fractions times 100, and each AF value except cost is the
    ''' DM value times the ration's dry-matter fraction.
    ''' </summary>
    Function DietSummaryMacros(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim MyTable As New RenderTable
        Dim DMpct As Single
        Dim Group As CNCPS_Class_Library.clsCattle
        Group = Farm.Locations(Location).Cattle(Cattle)

        Dim aRec As clsRation
        Try
            ' Unlike OPSRation, a failed ration does not produce a blank table. The nutrient rows
            ' still come from Group.GIT, and only the DM fraction and cost fall back to zero.
            aRec = New clsRation(Farm.Recipes(Group.RecipeName), Group.TotalDMFed)
        Catch ex As Exception
            'If doing a Composites Report then the Recipes screen is not displayed and the StdRecipes get added. Therefore, we just return a blank.
            aRec = Nothing
        End Try

        Dim Headings As New ArrayList
        Dim DMvals As New ArrayList
        Dim AFvals As New ArrayList
        ' DMpct is total dry matter divided by total as-fed weight. For example, 20 over 40 gives
        ' 0.5, so the DM% row shows 50.00 and a 0.16 CP fraction shows 16.00 DM and 8.00 AF. With
        ' no ration or a zero as-fed total, DMpct is 0 and every AF value prints 0.00.
        If Not IsNothing(aRec) Then
            If aRec.TotalAsFed > 0 Then
                DMpct = aRec.TotalDMFed / aRec.TotalAsFed
            Else : DMpct = 0
            End If
        Else : DMpct = 0
        End If

        Headings.Add("DM (%)") : DMvals.Add("100.00") : AFvals.Add(Format(100 * DMpct, "0.00"))
        Headings.Add("Forage (%)") : DMvals.Add(Format(Group.GIT.ForageConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.ForageConc * DMpct * 100, "0.00"))
        Headings.Add("CP (%)") : DMvals.Add(Format(Group.GIT.DietCPConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.DietCPConc * DMpct * 100, "0.00"))
        Headings.Add("RUP (%CP)") : DMvals.Add(Format(Group.GIT.per_RUP_of_CP * 100, "0.00")) : AFvals.Add(Format(Group.GIT.per_RUP_of_CP * DMpct * 100, "0.00"))
        Headings.Add("RDP (%CP)") : DMvals.Add(Format(Group.GIT.per_RDP_of_CP * 100, "0.00")) : AFvals.Add(Format(Group.GIT.per_RDP_of_CP * DMpct * 100, "0.00"))
        Headings.Add("RDP (%DM)") : DMvals.Add(Format(Group.GIT.per_RDP_of_DM * 100, "0.00")) : AFvals.Add(Format(Group.GIT.per_RDP_of_DM * DMpct * 100, "0.00"))
        Headings.Add("SolP (%CP)") : DMvals.Add(Format(Group.GIT.per_SP_of_CP * 100, "0.00")) : AFvals.Add(Format(Group.GIT.per_SP_of_CP * DMpct * 100, "0.00"))
        ' For energy rows the DM fraction is applied before the per-weight and energy-unit
        ' conversions, so the AF value follows the same display units as the DM value.
        Headings.Add("ME (" & Settings.EnergyUnits & perkgORlb() & ")") : DMvals.Add(Format(DisplayEnergy(DisplayPerWeight(Group.GIT.ME_Conc)), "0.00")) : AFvals.Add(Format(DisplayEnergy(DisplayPerWeight(Group.GIT.ME_Conc * DMpct)), "0.00"))
        Headings.Add("NEm (" & Settings.EnergyUnits & perkgORlb() & ")") : DMvals.Add(Format(DisplayEnergy(DisplayPerWeight(Group.GIT.NEm_Conc)), "0.00")) : AFvals.Add(Format(DisplayEnergy(DisplayPerWeight(Group.GIT.NEm_Conc * DMpct)), "0.00"))
        Headings.Add("NEg (" & Settings.EnergyUnits & perkgORlb() & ")") : DMvals.Add(Format(DisplayEnergy(DisplayPerWeight(Group.GIT.NEg_Conc)), "0.00")) : AFvals.Add(Format(DisplayEnergy(DisplayPerWeight(Group.GIT.NEg_Conc * DMpct)), "0.00"))
        Headings.Add("ADF (%)") : DMvals.Add(Format(Group.GIT.ADFConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.ADFConc * DMpct * 100, "0.00"))
        Headings.Add("NDF (%)") : DMvals.Add(Format(Group.GIT.NDFConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.NDFConc * DMpct * 100, "0.00"))
        Headings.Add("For. NDF (%NDF)") : DMvals.Add(Format(Group.GIT.per_Forage_of_NDF * 100, "0.00")) : AFvals.Add(Format(Group.GIT.per_Forage_of_NDF * DMpct * 100, "0.00"))
        Headings.Add("For. NDF (%)") : DMvals.Add(Format(Group.GIT.ForageNDFConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.ForageNDFConc * DMpct * 100, "0.00"))
        Headings.Add("For. NDF (%BW)") : DMvals.Add(Format(Group.GIT.per_Forage_of_BW * 100, "0.00")) : AFvals.Add(Format(Group.GIT.per_Forage_of_BW * DMpct * 100, "0.00"))
        Headings.Add("peNDF (%)") : DMvals.Add(Format(Group.GIT.peNDFConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.peNDFConc * DMpct * 100, "0.00"))
        Headings.Add("Lignin (%NDF)") : DMvals.Add(Format(Group.GIT.LigninConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.LigninConc * DMpct * 100, "0.00"))
        ' Lignin on a DM basis multiplies lignin intake by NDF intake per unit of dry matter fed,
        ' then divides by dry matter fed again.
        Headings.Add("Lignin (%DM)") : DMvals.Add(Format(Group.GIT.Total_Lignin_Intake * (Group.GIT.Total_NDF_Intake / Group.TotalDMFed) / Group.TotalDMFed * 100, "0.00")) : AFvals.Add(Format(Group.GIT.Total_Lignin_Intake * (Group.GIT.Total_NDF_Intake / Group.TotalDMFed) / Group.TotalDMFed * DMpct * 100, "0.00"))
        Headings.Add("NFC (%)") : DMvals.Add(Format(Group.GIT.DietNFCConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.DietNFCConc * DMpct * 100, "0.00"))
        ' uNDF intake is divided by NDF intake times 1000 before converting to percent. For
        ' example, 2000 and 10 give 20.00.
        Headings.Add("uNDF (%NDF)") : DMvals.Add(Format(Group.GIT.Total_uNDF_Intake / (Group.GIT.Total_NDF_Intake * 1000) * 100, "0.00")) : AFvals.Add(Format(Group.GIT.Total_uNDF_Intake / (Group.GIT.Total_NDF_Intake * 1000) * DMpct * 100, "0.00"))
        Headings.Add("Lactic (%)") : DMvals.Add(Format(Group.GIT.LacticConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.LacticConc * DMpct * 100, "0.00"))
        Headings.Add("Silage Acids (%)") : DMvals.Add(Format(Group.GIT.SilAcidConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.SilAcidConc * DMpct * 100, "0.00"))
        Headings.Add("Other Acids (%)") : DMvals.Add(Format(Group.GIT.OtherOAsConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.OtherOAsConc * DMpct * 100, "0.00"))
        Headings.Add("Sugar (%)") : DMvals.Add(Format(Group.GIT.SugarConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.SugarConc * DMpct * 100, "0.00"))
        Headings.Add("Starch (%)") : DMvals.Add(Format(Group.GIT.StarchConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.StarchConc * DMpct * 100, "0.00"))
        Headings.Add("Sol Fiber (%)") : DMvals.Add(Format(Group.GIT.SolFiberConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.SolFiberConc * DMpct * 100, "0.00"))
        Headings.Add("EE (%)") : DMvals.Add(Format(Group.GIT.DietEEConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.DietEEConc * DMpct * 100, "0.00"))
        Headings.Add("LCFA (%)") : DMvals.Add(Format(Group.GIT.LCFAConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.LCFAConc * DMpct * 100, "0.00"))
        Headings.Add("Ash (%)") : DMvals.Add(Format(Group.GIT.AshConc * 100, "0.00")) : AFvals.Add(Format(Group.GIT.AshConc * DMpct * 100, "0.00"))
        ' The DM and AF columns both show the total daily ration cost, which does not depend on
        ' the basis. Without a ration both cells show 0.00.
        Headings.Add("Cost (" & Settings.CurrencyUnits & "/day)")
        If Not IsNothing(aRec) Then
            DMvals.Add(Format(aRec.TotalCost, "0.00"))
            AFvals.Add(Format(aRec.TotalCost, "0.00"))
        Else
            DMvals.Add("0.00")
            AFvals.Add("0.00")
        End If

        With MyTable
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = "Nutrient"
            .Cells(0, 1).Text = "DM"
            .Cells(0, 2).Text = "AF"
            Dim i As Integer
            ' Row 0 holds the headers. The three lists grow together, one entry each per nutrient,
            ' so index i lines up across them. The 30 nutrients fill rows 1–30.
            For i = 0 To Headings.Count - 1
                .Cells(i + 1, 0).Text = Headings(i)
                .Cells(i + 1, 1).Text = DMvals(i)
                .Cells(i + 1, 2).Text = AFvals(i)
            Next

            .Cols(0).Width = New Unit(2.5, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(1.5, UnitTypeEnum.Cm)
            .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Cm)
            CType(.Cols(0), TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            CType(.Cols(1), TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            CType(.Cols(2), TableVector).Style.TextAlignHorz = AlignHorzEnum.Center

            ' Every row is 0.5 cm, so the 31 rows give 15.5 cm. DietSummary relies on the stored
            ' height and width for placement.
            Dim TableHeight As Single = 0
            Dim r As Integer
            For r = 0 To CType(.Rows, TableVectorCollection).Count - 1
                .Rows(r).Height = New Unit(0.5, UnitTypeEnum.Cm)
                TableHeight += 0.5
            Next

            ' 5.5 cm equals the column widths 2.5 + 1.5 + 1.5. DietSummary adds this value to curX
            ' to place the minerals table.
            .Width = New Unit(5.5, UnitTypeEnum.Cm)
            .Height = New Unit(TableHeight, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return MyTable
    End Function
#End Region
End Module
