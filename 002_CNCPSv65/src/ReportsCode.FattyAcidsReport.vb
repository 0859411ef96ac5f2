Option Strict Off
Option Explicit On

Imports C1.C1Preview
Imports C1.C1Preview.RenderObjects
Imports CNCPS_Class_Library
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Math
Imports System.Drawing.Imaging

Partial Module ReportsCode

    ''' <summary>
    ''' Builds the fatty-acid table for one cattle group, looked up as
    ''' Farm.Locations(Location).Cattle(Cattle), and returns it without adding it to a document, so
    ''' the caller must position and insert it. Rows 0 and 1 are headers, rows 2 to 11 hold the
    ''' individual acids, row 12 holds the ration totals, row 13 is a blank spacer and row 14 holds
    ''' the total unsaturates.
    ''' </summary>
    Public Function FattyAcidsTable(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim tableFeed As New RenderTable
        Dim c As clsCattle
        ' Set the fonts for the table.....use bigger font for report titles
        c = Farm.Locations(Location).Cattle(Cattle)
        ' These hold fractions rather than percentages, because the "0%" format applied later
        ' multiplies by 100.
        Dim C12_0Percent, C14_0Percent, C16_0Percent As Single
        Dim C16_1Percent, C18_0Percent As Single
        Dim C18_1Percent, C18_1TPercent, C18_2Percent As Single
        Dim C18_3Percent, OtherPercent As Single
        ' S1 is the ration digestibility and S4 is the summed fecal lipid. TotalUnsatLength is the
        ' summed intake of the unsaturated acids.
        Dim S1, S4, TotalUnsatLength As Single
        Dim S5 As Single
        With tableFeed
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            ' Spanning two rows makes the "Fatty Acid" label cover both header rows, leaving cell
            ' (1,0) with no text of its own.
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Text = "Fatty Acid"
            .Cells(0, 1).Text = "Intake"
            .Cells(0, 2).Text = "Lipolysed"
            .Cells(0, 3).Text = "Duodenal"
            .Cells(0, 4).Text = "Absorbed"
            .Cells(0, 5).Text = "Fecal"
            .Cells(0, 6).Text = "Digested"
            .Cells(1, 1).Text = "(grams/day)"
            ' The single units label spans columns 1 to 5 (intake through fecal), so only the
            ' Digested column gets its own unit text in cell (1,6).
            .Cells(1, 1).SpanCols = 5
            .Cells(1, 6).Text = "(% Duodenal)"
            .Cells(2, 0).Text = "C12:0"
            .Cells(3, 0).Text = "C14:0"
            .Cells(4, 0).Text = "C16:0"
            .Cells(5, 0).Text = "C16:1"
            .Cells(6, 0).Text = "C18:0"
            .Cells(7, 0).Text = "C18:1 Trans"
            .Cells(8, 0).Text = "C18:1 Cis"
            .Cells(9, 0).Text = "C18:2"
            .Cells(10, 0).Text = "C18:3"
            .Cells(11, 0).Text = "Other"
            .Cells(12, 0).Text = "Ration"

            ' Row 13 gets no text and acts as a blank separator between the ration row and this
            ' summary row.
            .Cells(14, 0).Text = "Total Unsaturate"
            ' Sums the intakes of C16:1, both C18:1 forms, C18:2 and C18:3. Only the intake column
            ' of row 14 is ever filled; the other columns of that row stay empty.
            TotalUnsatLength = (c.GIT.Total_C16_1_Intake) + (c.GIT.Total_C18_1_Trans_Intake) + (c.GIT.Total_C18_1_Cis_Intake) + (c.GIT.Total_C18_2_Intake) + (c.GIT.Total_C18_3_Intake)
            ' Each cell in columns 1 to 5 is formatted to two decimals in grams per day. For
            ' example, an intake of 3.456 shows as "3.46".
            .Cells(2, 1).Text = Format(c.GIT.Total_C12_0_Intake, "0.00")
            .Cells(3, 1).Text = Format(c.GIT.Total_C14_0_Intake, "0.00")
            .Cells(4, 1).Text = Format(c.GIT.Total_C16_0_Intake, "0.00")
            .Cells(5, 1).Text = Format(c.GIT.Total_C16_1_Intake, "0.00")
            .Cells(6, 1).Text = Format(c.GIT.Total_C18_0_Intake, "0.00")
            .Cells(7, 1).Text = Format(c.GIT.Total_C18_1_Trans_Intake, "0.00")
            .Cells(8, 1).Text = Format(c.GIT.Total_C18_1_Cis_Intake, "0.00")
            .Cells(9, 1).Text = Format(c.GIT.Total_C18_2_Intake, "0.00")
            .Cells(10, 1).Text = Format(c.GIT.Total_C18_3_Intake, "0.00")
            .Cells(11, 1).Text = Format(c.GIT.Total_OtherLipid_Intake, "0.00")
            .Cells(12, 1).Text = Format(c.GIT.Total_LCFA_Intake, "0.00")
            .Cells(14, 1).Text = Format(TotalUnsatLength, "0.00")

            '***************Lipolysis**************
            .Cells(2, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C12_0, "0.00")
            ' Lipolysis values come from the rumen object. The ration row of this column uses the
            ' rumen free-fatty-acid total rather than a sum of the rows above it.
            .Cells(3, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C14_0, "0.00")
            .Cells(4, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C16_0, "0.00")
            .Cells(5, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C16_1, "0.00")
            .Cells(6, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C18_0, "0.00")
            .Cells(7, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C18_1_Trans, "0.00")
            .Cells(8, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C18_1_Cis, "0.00")
            .Cells(9, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C18_2, "0.00")
            .Cells(10, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_C18_3, "0.00")
            .Cells(11, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_Other, "0.00")
            .Cells(12, 2).Text = Format(c.GIT.Rumen.Total_Lipolysis_RumenFFA, "0.00")

            '*************Duodenal***************
            .Cells(2, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C12_0, "0.00")
            .Cells(3, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C14_0, "0.00")
            .Cells(4, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C16_0, "0.00")
            .Cells(5, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C16_1, "0.00")
            .Cells(6, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C18_0, "0.00")
            .Cells(7, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C18_1_Trans, "0.00")
            .Cells(8, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C18_1_Cis, "0.00")
            .Cells(9, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C18_2, "0.00")
            .Cells(10, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_C18_3, "0.00")
            .Cells(11, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_Other, "0.00")
            .Cells(12, 3).Text = Format(c.GIT.LowerTract.Total_Duodenal_FA, "0.00")

            '*************Absorbed	**************

            .Cells(2, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C12_0, "0.00")
            .Cells(3, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C14_0, "0.00")
            .Cells(4, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C16_0, "0.00")
            .Cells(5, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C16_1, "0.00")
            .Cells(6, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C18_0, "0.00")
            .Cells(7, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C18_1_Trans, "0.00")
            .Cells(8, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C18_1_Cis, "0.00")
            .Cells(9, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C18_2, "0.00")
            .Cells(10, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_C18_3, "0.00")
            .Cells(11, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_Other, "0.00")
            .Cells(12, 4).Text = Format(c.GIT.LowerTract.Total_Absorbed_FA, "0.00")
            S5 = 0.0#
            With c.GIT.Fecal
                S5 = (.FeedAbsEE - .Glycerol_Abs - .Pigment_Abs)
            End With
            .Cells(12, 5).Text = Format(S5, "0.00")

            .Cells(2, 5).Text = Format(c.GIT.Fecal.Fecal_C12_0, "0.00")
            .Cells(3, 5).Text = Format(c.GIT.Fecal.Fecal_C14_0, "0.00")
            .Cells(4, 5).Text = Format(c.GIT.Fecal.Fecal_C16_0, "0.00")
            .Cells(5, 5).Text = Format(c.GIT.Fecal.Fecal_C16_1, "0.00")
            .Cells(6, 5).Text = Format(c.GIT.Fecal.Fecal_C18_0, "0.00")
            .Cells(7, 5).Text = Format(c.GIT.Fecal.Fecal_C18_1_Trans, "0.00")
            .Cells(8, 5).Text = Format(c.GIT.Fecal.Fecal_C18_1_Cis, "0.00")
            .Cells(9, 5).Text = Format(c.GIT.Fecal.Fecal_C18_2, "0.00")
            .Cells(10, 5).Text = Format(c.GIT.Fecal.Fecal_C18_3, "0.00")
            .Cells(11, 5).Text = Format(c.GIT.Fecal.Fecal_Other, "0.00")

            ' The ration fecal figure is built here by adding the ten per-acid fecal amounts shown
            ' in rows 2 to 11. For example, ten values of 1.0 give 10.00.
            S4 = 0.0#
            With c.GIT.Fecal
                S4 = .Fecal_C12_0 + .Fecal_C14_0 + .Fecal_C16_0 + .Fecal_C16_1 + .Fecal_C18_0 + .Fecal_C18_1_Trans + .Fecal_C18_1_Cis + .Fecal_C18_2 + .Fecal_C18_3 + .Fecal_Other
            End With
            .Cells(12, 5).Text = Format(S4, "0.00")

            '*************Digestibility	*******	

            C12_0Percent = (c.GIT.LowerTract.Total_Absorbed_C12_0) / (c.GIT.LowerTract.Total_Duodenal_C12_0)
            C14_0Percent = (c.GIT.LowerTract.Total_Absorbed_C14_0) / (c.GIT.LowerTract.Total_Duodenal_C14_0)
            C16_0Percent = (c.GIT.LowerTract.Total_Absorbed_C16_0) / (c.GIT.LowerTract.Total_Duodenal_C16_0)
            C16_1Percent = (c.GIT.LowerTract.Total_Absorbed_C16_1) / (c.GIT.LowerTract.Total_Duodenal_C16_1)
            C18_0Percent = (c.GIT.LowerTract.Total_Absorbed_C18_0) / (c.GIT.LowerTract.Total_Duodenal_C18_0)
            C18_1TPercent = (c.GIT.LowerTract.Total_Absorbed_C18_1_Trans) / (c.GIT.LowerTract.Total_Duodenal_C18_1_Trans)
            C18_1Percent = (c.GIT.LowerTract.Total_Absorbed_C18_1_Cis) / (c.GIT.LowerTract.Total_Duodenal_C18_1_Cis)
            C18_2Percent = (c.GIT.LowerTract.Total_Absorbed_C18_2) / (c.GIT.LowerTract.Total_Duodenal_C18_2)
            C18_3Percent = (c.GIT.LowerTract.Total_Absorbed_C18_3) / (c.GIT.LowerTract.Total_Duodenal_C18_3)
            OtherPercent = (c.GIT.LowerTract.Total_Absorbed_Other) / (c.GIT.LowerTract.Total_Duodenal_Other)
            ' The ration digestibility is the ratio of the absorbed total to the duodenal total,
            ' not the mean of the per-acid ratios. For example, 9/10 and 1/90 together give 10/100
            ' = 10%, not about 46%.
            S1 = (c.GIT.LowerTract.Total_Absorbed_FA) / (c.GIT.LowerTract.Total_Duodenal_FA)
            ' "0%" scales by 100 and rounds to a whole percent. For example, 0.856 shows as "86%".
            .Cells(2, 6).Text = Format(C12_0Percent, "0%")
            .Cells(3, 6).Text = Format(C14_0Percent, "0%")
            .Cells(4, 6).Text = Format(C16_0Percent, "0%")
            .Cells(5, 6).Text = Format(C16_1Percent, "0%")
            .Cells(6, 6).Text = Format(C18_0Percent, "0%")
            .Cells(7, 6).Text = Format(C18_1TPercent, "0%")
            .Cells(8, 6).Text = Format(C18_1Percent, "0%")
            .Cells(9, 6).Text = Format(C18_2Percent, "0%")
            .Cells(10, 6).Text = Format(C18_3Percent, "0%")
            .Cells(11, 6).Text = Format(OtherPercent, "0%")
            .Cells(12, 6).Text = Format(S1, "0%")
            '************************************************

            Dim i As Integer
            ' Widths add up to 3 + 3.5 + 4×2.5 + 2.5 = 16.5 cm across the seven columns. Every
            ' column is centred both horizontally and vertically.
            For i = 0 To 6
                Select Case i
                    Case 0
                        .Cols(i).Width = New Unit(3, UnitTypeEnum.Cm)
                    Case 1
                        .Cols(i).Width = New Unit(3.5, UnitTypeEnum.Cm)
                    Case 2, 3, 4, 5
                        .Cols(i).Width = New Unit(2.5, UnitTypeEnum.Cm)
                    Case 6
                        .Cols(i).Width = New Unit(2.5, UnitTypeEnum.Cm)
                End Select
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(i).Style.TextAlignVert = AlignVertEnum.Center
            Next
            Dim Height As Single
            Height = 0.0#
            ' The row count includes every row up to the highest index given text, row 14. That is
            ' 15 rows at 0.5 cm each, so Height ends at 7.5 cm. Adding rows above changes this
            ' total automatically.
            For eRow = 0 To .Rows.Count - 1
                .Rows(eRow).Height = New Unit(0.5, UnitTypeEnum.Cm)
                Height = Height + 0.5
            Next
            ' The table's overall width is set to 19 cm, separately from the column widths set
            ' above.
            .Width = New Unit(19, UnitTypeEnum.Cm)
            .Height = New Unit(Height, UnitTypeEnum.Cm)
            ' Black grid lines are drawn on every cell border, including inside the spanned header
            ' cells.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        Return tableFeed
    End Function
    ''' <summary>
    ''' Fills the document with a title, a 0.5 cm spacer and the excretion table, in that order,
    ''' then calls Generate. Generate comes last so that all three children are already in the body
    ''' when the document is laid out.
    ''' </summary>
    Public Sub ExcretionReport(ByVal Doc As C1PrintDocument)
        With Doc
            Dim tableTitle As New RenderTable
            ' The -1 argument is passed through to ReportTitle unchanged.
            tableTitle = ReportTitle(Doc, "Excretion Report", -1)
            .Body.Children.Add(tableTitle)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            Dim tableStartFeed As New RenderTable
            ' curX is set before ExcretionTable is called and is then used as the table's left
            ' offset in centimetres.
            curX = 1.295
            tableStartFeed = ExcretionTable(Doc)
            tableStartFeed.X = New Unit(curX, UnitTypeEnum.Cm)
            ' curY is read from the module-level field as it stands when this line runs; this
            ' method never assigns it.
            tableStartFeed.Y = New Unit(curY, UnitTypeEnum.Cm)
            .Body.Children.Add(tableStartFeed)

            '*************Generate******************
            .Generate()
        End With
    End Sub
End Module
