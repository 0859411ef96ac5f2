Imports C1.C1Preview
Imports C1.C1Report
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Module ReportsCode
    ''' <summary>
    ''' Each nutrient gets two columns: the stored dry-matter value, and that value times P, the
    ''' ration's dry-matter fraction. A header row plus 20 data rows (one of them a blank spacer) at
    ''' 0.5 cm each give a height of 10.5 cm.
    ''' </summary>
    Public Function DietSummaryMinerals(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim T As New RenderTable
        Dim C As clsCattle
        C = Farm.Locations(Location).Cattle(Cattle)

        Dim R As clsRation
        ' If a ration can't be built from the group's recipe and dry matter fed, the exception is
        ' swallowed and R becomes Nothing, which forces P to zero below.
        Try
            R = New clsRation(Farm.Recipes(C.RecipeName), C.TotalDMFed)
        Catch ex As Exception
            R = Nothing
        End Try
        ' P is dry matter divided by as-fed weight. For example, 20 DM in 40 as fed gives P = 0.5,
        ' so the DM row reads 50.00 as fed and 0.80% Ca reads 0.40. With no ration or zero as-fed
        ' weight, P stays 0 and every as-fed value prints as zero instead of dividing by zero.
        Dim P As Single
        If Not IsNothing(R) Then
            If R.TotalAsFed > 0 Then
                P = R.TotalDMFed / R.TotalAsFed
            Else
                P = 0
            End If
        Else
            P = 0
        End If

        ' These are parallel lists with one entry per table row. Every Add to Labels needs a
        ' matching Add to DM and AF, or the rows fall out of step.
        Dim Labels, DM, AF As New ArrayList
        Labels.Add("DM (%)")
        DM.Add("100.00")
        AF.Add(Format(100 * P, "0.00"))

        Labels.Add("Ca (%)")
        DM.Add(Format(C.GIT.per_Ca_Total, "0.00"))
        AF.Add(Format(C.GIT.per_Ca_Total * P, "0.00"))

        Labels.Add("P (%)")
        DM.Add(Format(C.GIT.per_P_Total, "0.00"))
        AF.Add(Format(C.GIT.per_P_Total * P, "0.00"))

        Labels.Add("Mg (%)")
        DM.Add(Format(C.GIT.per_Mg_Total, "0.00"))
        AF.Add(Format(C.GIT.per_Mg_Total * P, "0.00"))

        Labels.Add("K (%)")
        DM.Add(Format(C.GIT.per_K_Total, "0.00"))
        AF.Add(Format(C.GIT.per_K_Total * P, "0.00"))

        Labels.Add("S (%)")
        DM.Add(Format(C.GIT.per_S_Total, "0.00"))
        AF.Add(Format(C.GIT.per_S_Total * P, "0.00"))

        Labels.Add("Na (%)")
        DM.Add(Format(C.GIT.per_Na_Total, "0.00"))
        AF.Add(Format(C.GIT.per_Na_Total * P, "0.00"))

        Labels.Add("Cl (%)")
        DM.Add(Format(C.GIT.per_Cl_Total, "0.00"))
        AF.Add(Format(C.GIT.per_Cl_Total * P, "0.00"))

        Labels.Add("Fe (ppm)")
        DM.Add(Format(C.GIT.ppm_Fe_Total, "0.00"))
        AF.Add(Format(C.GIT.ppm_Fe_Total * P, "0.00"))

        Labels.Add("Zn (ppm)")
        DM.Add(Format(C.GIT.ppm_Zn_Total, "0.00"))
        AF.Add(Format(C.GIT.ppm_Zn_Total * P, "0.00"))

        Labels.Add("Cu (ppm)")
        DM.Add(Format(C.GIT.ppm_Cu_Total, "0.00"))
        AF.Add(Format(C.GIT.ppm_Cu_Total * P, "0.00"))

        Labels.Add("Mn (ppm)")
        DM.Add(Format(C.GIT.ppm_Mn_Total, "0.00"))
        AF.Add(Format(C.GIT.ppm_Mn_Total * P, "0.00"))

        Labels.Add("Se (ppm)")
        DM.Add(Format(C.GIT.ppm_Se_Total, "0.00"))
        AF.Add(Format(C.GIT.ppm_Se_Total * P, "0.00"))

        Labels.Add("Co (ppm)")
        DM.Add(Format(C.GIT.ppm_Co_Total, "0.00"))
        AF.Add(Format(C.GIT.ppm_Co_Total * P, "0.00"))

        Labels.Add("I (ppm)")
        DM.Add(Format(C.GIT.ppm_I_Total, "0.00"))
        AF.Add(Format(C.GIT.ppm_I_Total * P, "0.00"))

        ' Vitamin rows take their unit label from perkgORlb. They pass the scaled value through
        ' DisplayPerWeight and print with one decimal instead of two.
        Labels.Add("Vit-A (KIU" & perkgORlb() & ")")
        DM.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total), "0.0"))
        AF.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total * P), "0.0"))

        Labels.Add("Vit-D (KIU" & perkgORlb() & ")")
        DM.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total), "0.0"))
        AF.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total * P), "0.0"))

        Labels.Add("Vit-E (IU" & perkgORlb() & ")")
        DM.Add(Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total), "0.0"))
        AF.Add(Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total * P), "0.0"))

        Labels.Add("")
        DM.Add("")
        AF.Add("")

        Labels.Add("Chromium (ppm)")
        DM.Add(Format(C.GIT.Chromium_DietConc, "0.00"))
        AF.Add(Format(C.GIT.Chromium_DietConc * P, "0.00"))

        With T
            .Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = "Nutrient"
            .Cells(0, 1).Text = "DM"
            .Cells(0, 2).Text = "AF"
            ' Row 0 holds the headers, so list entry y goes to row y + 1.
            For y As Integer = 0 To Labels.Count - 1
                .Cells(y + 1, 0).Text = Labels.Item(y)
                .Cells(y + 1, 1).Text = DM.Item(y)
                .Cells(y + 1, 2).Text = AF.Item(y)
            Next

            ' The widths 2.5 + 1.5 + 1.5 add up to the 5.5 cm table width set below.
            .Cols(0).Width = New Unit(2.5, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(1.5, UnitTypeEnum.Cm)
            .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Cm)

            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Center

            ' YC adds 0.5 cm per row so the table height matches the rows it holds.
            Dim YC As Single = 0
            For y As Integer = 0 To .Rows.Count - 1
                .Rows(y).Height = New Unit(0.5, UnitTypeEnum.Cm)
                YC += 0.5
            Next

            .Width = New Unit(5.5, UnitTypeEnum.Cm)
            .Height = New Unit(YC, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Drawing.Color.Black)
        End With
        Return T
    End Function
    ''' <summary>
    ''' The amino acid table goes at x = 1.295 cm and the current curY. A footnote sits half a
    ''' centimetre below the table, and the Lys:Met line sits 2 cm below the footnote. With the
    ''' 13-row, 6.5 cm table and curY at 3, the footnote lands at 10 and the ratio at 12.
    ''' </summary>
    Public Sub AminoAcidReport(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String)
        With Doc
            Dim Title, SummaryTable As New RenderTable
            Title = ReportTitle(Doc, "Amino Acid Report", -1)
            SummaryTable = Summary(Doc, Location, Cattle, -1)
            .Body.Children.Add(Title)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(SummaryTable)

            Dim AAT As New RenderTable
            curX = 1.295
            AAT = AATable(Doc, Location, Cattle)
            AAT.X = New Unit(curX, UnitTypeEnum.Cm)
            AAT.Y = New Unit(curY, UnitTypeEnum.Cm)
            ' The advance reads AATable's own Height, so adding rows there pushes the footnote and
            ' the ratio down with it.
            curY += AAT.Height.Value + 0.5
            .Body.Children.Add(AAT)

            Dim AAT_Footer As New RenderText
            With AAT_Footer
                ' The asterisk refers to the Tissue column heading in AATable.
                .Text = "* These values are included in the calculations."
                .Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 12)
                .X = New Unit(curX, UnitTypeEnum.Cm)
                .Y = New Unit(curY, UnitTypeEnum.Cm)
            End With
            curY += 2
            .Body.Children.Add(AAT_Footer)
            Dim C As clsCattle = Farm.Locations(Location).Cattle(Cattle)

            Dim LysMet As String = "Lys:Met : " & " "
            ' AA_to_MP index 1 is Lys and index 0 is Met, matching AATable's row order, so 6.60 /
            ' 2.20 prints 3.00. N/A is printed when the Met value is zero or negative, which
            ' avoids dividing by zero.
            If C.GIT.AA_to_MP(0) > 0 Then
                LysMet &= Format(C.GIT.AA_to_MP(1) / C.GIT.AA_to_MP(0), "0.00")
            Else
                LysMet &= "N/A"
            End If

            Dim EXStart As New RenderText
            With EXStart
                .Text = LysMet
                .Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 12)
                .X = New Unit(curX, UnitTypeEnum.Cm)
                .Y = New Unit(curY, UnitTypeEnum.Cm)
            End With
            .Body.Children.Add(EXStart)
            .Generate()
        End With
    End Sub
    ''' <summary>
    ''' The table has three header rows and ten amino acid rows. Its columns cover the Rulquin
    ''' ratio, percent of factorial requirement, MP balance and requirement, supply split into
    ''' tissue, bacterial and RUP parts, and duodenal flow split into bacterial and RUP. Thirteen
    ''' rows at 0.5 cm give 6.5 cm.
    ''' </summary>
    Public Function AATable(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim T As New RenderTable
        Dim C As clsCattle = Farm.Locations(Location).Cattle(Cattle)
        With T
            .Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' Column 0 spans all three header rows. Row 0 groups columns 3-4, 5-8 and 9-11 under
            ' shared headings, while columns 1 and 2 have no group heading.
            .Cells(0, 0).SpanRows = 3 'AA
            .Cells(0, 3).Text = "MP" : .Cells(0, 3).SpanCols = 2
            .Cells(0, 5).Text = "MP AA Supply" : .Cells(0, 5).SpanCols = 4
            .Cells(0, 9).Text = "Duodenal AA Flow" : .Cells(0, 9).SpanCols = 3
            .Cells(1, 1).Text = "Rulquin Ratio"
            ' Row 2 cells are blanked because every row-1 heading spans down into row 2 through
            ' the loop below.
            .Cells(2, 1).Text = ""

            .Cells(1, 2).Text = "%Rqd" & vbCrLf & "(Factorial)"
            .Cells(2, 2).Text = ""

            .Cells(1, 3).Text = "Balance" & vbCrLf & "(g/day)"
            .Cells(2, 3).Text = ""

            .Cells(1, 4).Text = "Rqd" & vbCrLf & "(g/day)"
            .Cells(2, 4).Text = ""

            .Cells(1, 5).Text = "Total" & vbCrLf & "(g/day)"
            .Cells(2, 5).Text = ""
            .Cells(1, 6).Text = "Tissue *" & vbCrLf & "(g/day)"
            .Cells(2, 6).Text = ""
            .Cells(1, 7).Text = "Bact" & vbCrLf & "(g/day)"
            .Cells(2, 7).Text = ""
            .Cells(1, 8).Text = "RUP" & vbCrLf & "(g/day)"
            .Cells(2, 8).Text = ""

            .Cells(1, 9).Text = "Total" & vbCrLf & "(g/day)"
            .Cells(2, 9).Text = ""
            .Cells(1, 10).Text = "Bact" & vbCrLf & "(g/day)"
            .Cells(2, 10).Text = ""
            .Cells(1, 11).Text = "RUP" & vbCrLf & "(g/day)"
            .Cells(2, 11).Text = ""
            For x As Integer = 1 To 11 : .Cells(1, x).SpanRows = 2 : Next

            .Cells(3, 0).Text = "Met"
            .Cells(4, 0).Text = "Lys"
            .Cells(5, 0).Text = "Arg"
            .Cells(6, 0).Text = "Thr"
            .Cells(7, 0).Text = "Leu"
            .Cells(8, 0).Text = "Ile"
            .Cells(9, 0).Text = "Val"
            .Cells(10, 0).Text = "His"
            .Cells(11, 0).Text = "Phe"
            .Cells(12, 0).Text = "Trp"
            ' Array index x fills row x + 3. Each array read here needs at least ten entries in
            ' the row-label order, Met through Trp.
            For x As Integer = 0 To 9
                .Cells(x + 3, 1).Text = Format(C.GIT.AA_to_MP(x), "0.00")
                .Cells(x + 3, 2).Text = Format(C.AA_per_Req(x), "0") & "%"

                .Cells(x + 3, 3).Text = Format(C.AA_MP_Balance(x), "0.0")
                .Cells(x + 3, 4).Text = Format(C.AA_MP_Req(x), "0.0")

                ' Total supply adds absorbed amino acids to the tissue value shown in the next
                ' column. For example, 40.0 absorbed plus 2.5 from tissue prints 42.5.
                .Cells(x + 3, 5).Text = Format(C.GIT.LowerTract.AA_Abs(x) + C.Reserves.Target_BCS_Loss_Rel_AA(x), "0.0")
                .Cells(x + 3, 6).Text = Format(C.Reserves.Target_BCS_Loss_Rel_AA(x), "0.0")
                .Cells(x + 3, 7).Text = Format(C.GIT.LowerTract.AA_NCW_Abs(x), "0.0")
                .Cells(x + 3, 8).Text = Format(C.GIT.LowerTract.AA_Feed_Abs(x), "0.0")

                .Cells(x + 3, 9).Text = Format(C.GIT.LowerTract.AA_Flow(x), "0.0")
                .Cells(x + 3, 10).Text = Format(C.GIT.LowerTract.AA_Bact_Flow(x), "0.0")
                .Cells(x + 3, 11).Text = Format(C.GIT.LowerTract.AA_Feed_Flow(x), "0.0")
            Next

            ' Eight 1.5 cm columns plus four 1.75 cm columns (1, 3 and 4, with column 2
            ' falling to Case Else) total the 19 cm width set below.
            For x As Integer = 0 To 11
                Select Case x
                    Case 0, 5, 6, 7, 8, 9, 10, 11
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    Case 1, 3, 4
                        .Cols(x).Width = New Unit(1.75, UnitTypeEnum.Cm)
                    Case Else
                        .Cols(x).Width = New Unit(1.75, UnitTypeEnum.Cm)
                End Select
                .Cols(x).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(x).Style.TextAlignVert = AlignVertEnum.Center
            Next


            Dim YC As Single = 0
            For y As Integer = 0 To .Rows.Count - 1
                .Rows(y).Height = New Unit(0.5, UnitTypeEnum.Cm)
                YC += 0.5
            Next

            .Width = New Unit(19, UnitTypeEnum.Cm)
            .Height = New Unit(YC, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Drawing.Color.Black)
        End With
        Return T
    End Function
    ''' <summary>
    ''' The table from MinVitTable goes at x = 1.295 cm and the current curY. Unlike
    ''' AminoAcidReport, this sub does not advance curY after placing the table.
    ''' </summary>
    Public Sub MinVitReport(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String)
        With Doc
            Dim Title, SummaryTable As New RenderTable
            Title = ReportTitle(Doc, "Min/Vit Report", -1)
            SummaryTable = Summary(Doc, Location, Cattle, -1)
            .Body.Children.Add(Title)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(SummaryTable)

            Dim MVT As New RenderTable
            curX = 1.295
            MVT = MinVitTable(Doc, Location, Cattle)
            MVT.X = New Unit(curX, UnitTypeEnum.Cm)
            MVT.Y = New Unit(curY, UnitTypeEnum.Cm)
            .Body.Children.Add(MVT)

            .Generate()
        End With
    End Sub
End Module
