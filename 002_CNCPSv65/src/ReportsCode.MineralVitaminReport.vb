Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports C1.C1Preview

Partial Module ReportsCode

#Region "MinVit Report"
    ''' <summary>
    ''' Builds the mineral and vitamin comparison grid for the animal found under
    ''' Farm.Locations(Location).Cattle(Cattle) and returns it without adding it to Doc, so the
    ''' caller decides where the table goes. Rows 0 and 1 are headers, rows 2 to 18 hold the
    ''' seventeen nutrients, row 19 stays empty and row 20 holds chromium. Each column reads one
    ''' family of values: the diet concentration, intake and absorbed columns read
    ''' CurrentAnimal.GIT, while the requirement, balance and percent columns read the animal
    ''' itself.
    ''' </summary>
    Public Function MinVitTable(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        ''~~> Table Object begins
        Dim MinVitTbl As New RenderTable()

        ''~~> Get the cattle details
        Dim CurrentAnimal As CNCPS_Class_Library.clsCattle = Farm.Locations(Location).Cattle(Cattle)

        ''~~> Set the font and grid lines
        With MinVitTbl
            ' Only the font name comes from Settings.ProgramFont; the size is fixed at 8 points so
            ' that the eight columns fit the fixed 19 cm width set below.
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ''Columns and Column Spans
            .Cells(0, 0).SpanRows = 2
            ' Column headers use two rows. Nutrient, Diet Concentration, Intake, %Rqd and Organic
            ' each span both rows, so their row 1 cells are covered and stay blank.
            .Cells(0, 0).Text = "Nutrient"
            .Cells(0, 1).Text = "Diet Concentration"
            .Cells(0, 1).SpanRows = 2
            ' SpanCols of 3 stretches Absorbed over columns 3 to 5, so the row 1 labels Supplied,
            ' Rqd and Balance sit under it as its three sub-columns.
            .Cells(0, 3).Text = "Absorbed"
            .Cells(0, 3).SpanCols = 3
            .Cells(0, 2).Text = "Intake"
            .Cells(0, 2).SpanRows = 2
            .Cells(1, 3).Text = "Supplied"
            .Cells(1, 4).Text = "Rqd"
            .Cells(1, 5).Text = "Balance"
            .Cells(0, 6).Text = "%Rqd"
            .Cells(0, 6).SpanRows = 2
            .Cells(0, 7).Text = "Organic (%Total)"
            .Cells(0, 7).SpanRows = 2

            ''Rows
            .Cells(2, 0).Text = "Ca"
            .Cells(3, 0).Text = "P"
            .Cells(4, 0).Text = "Mg"
            .Cells(5, 0).Text = "K"
            .Cells(6, 0).Text = "S"
            .Cells(7, 0).Text = "Na"
            .Cells(8, 0).Text = "Cl"
            .Cells(9, 0).Text = "Fe"
            .Cells(10, 0).Text = "Zn"
            .Cells(11, 0).Text = "Cu"
            .Cells(12, 0).Text = "Mn"
            .Cells(13, 0).Text = "Se"
            .Cells(14, 0).Text = "Co"
            .Cells(15, 0).Text = "I"
            .Cells(16, 0).Text = "Vit-A"
            .Cells(17, 0).Text = "Vit-D"
            .Cells(18, 0).Text = "Vit-E"
            ' Chromium goes in row 20, which leaves row 19 empty as a gap. Only its diet
            ' concentration and intake cells are filled, so its absorbed, requirement, balance,
            ' %Rqd and organic cells stay blank.
            .Cells(20, 0).Text = "Chromium"

            ''DietConc Col
            .Cells(2, 1).Text = Format(CurrentAnimal.GIT.per_Ca_Total, "0.00") & " %DM"
            .Cells(3, 1).Text = Format(CurrentAnimal.GIT.per_P_Total, "0.00") & " %DM"
            .Cells(4, 1).Text = Format(CurrentAnimal.GIT.per_Mg_Total, "0.00") & " %DM"
            .Cells(5, 1).Text = Format(CurrentAnimal.GIT.per_K_Total, "0.00") & " %DM"
            .Cells(6, 1).Text = Format(CurrentAnimal.GIT.per_S_Total, "0.00") & " %DM"
            .Cells(7, 1).Text = Format(CurrentAnimal.GIT.per_Na_Total, "0.00") & " %DM"
            .Cells(8, 1).Text = Format(CurrentAnimal.GIT.per_Cl_Total, "0.00") & " %DM"
            .Cells(9, 1).Text = Format(CurrentAnimal.GIT.ppm_Fe_Total, "0.00") & " ppm"
            .Cells(10, 1).Text = Format(CurrentAnimal.GIT.ppm_Zn_Total, "0.00") & " ppm"
            .Cells(11, 1).Text = Format(CurrentAnimal.GIT.ppm_Cu_Total, "0.00") & " ppm"
            .Cells(12, 1).Text = Format(CurrentAnimal.GIT.ppm_Mn_Total, "0.00") & " ppm"
            .Cells(13, 1).Text = Format(CurrentAnimal.GIT.ppm_Se_Total, "0.00") & " ppm"
            .Cells(14, 1).Text = Format(CurrentAnimal.GIT.ppm_Co_Total, "0.00") & " ppm"
            .Cells(15, 1).Text = Format(CurrentAnimal.GIT.ppm_I_Total, "0.00") & " ppm"
            ' Both branches pass the same GIT vitamin totals through DisplayPerWeight.
            ' Settings.Metric picks only the unit label, per kg or per lb, and any conversion is
            ' left to DisplayPerWeight.
            If Settings.Metric Then
                .Cells(16, 1).Text = Format(DisplayPerWeight(CurrentAnimal.GIT.KIU_kg_VitA_Total), "0.00") & " KIU/kg"
                .Cells(17, 1).Text = Format(DisplayPerWeight(CurrentAnimal.GIT.KIU_kg_VitD_Total), "0.00") & " KIU/kg"
                .Cells(18, 1).Text = Format(DisplayPerWeight(CurrentAnimal.GIT.IU_kg_VitE_Total), "0.00") & " IU/kg"
            Else
                .Cells(16, 1).Text = Format(DisplayPerWeight(CurrentAnimal.GIT.KIU_kg_VitA_Total), "0.00") & " KIU/lb"
                .Cells(17, 1).Text = Format(DisplayPerWeight(CurrentAnimal.GIT.KIU_kg_VitD_Total), "0.00") & " KIU/lb"
                .Cells(18, 1).Text = Format(DisplayPerWeight(CurrentAnimal.GIT.IU_kg_VitE_Total), "0.00") & " IU/lb"
            End If


            ' Chromium's concentration comes from its own Chromium_DietConc property rather than a
            ' per_ or ppm_ property like the other rows.
            .Cells(20, 1).Text = Format(CurrentAnimal.GIT.Chromium_DietConc, "0.00") & " ppm"

            ''Total Intake Col
            .Cells(2, 2).Text = Format(CurrentAnimal.GIT.Ca_Total, "0.00")
            .Cells(3, 2).Text = Format(CurrentAnimal.GIT.P_Total, "0.00")
            .Cells(4, 2).Text = Format(CurrentAnimal.GIT.Mg_Total, "0.00")
            .Cells(5, 2).Text = Format(CurrentAnimal.GIT.K_Total, "0.00")
            .Cells(6, 2).Text = Format(CurrentAnimal.GIT.S_Total, "0.00")
            .Cells(7, 2).Text = Format(CurrentAnimal.GIT.Na_Total, "0.00")
            .Cells(8, 2).Text = Format(CurrentAnimal.GIT.Cl_Total, "0.00")
            .Cells(9, 2).Text = Format(CurrentAnimal.GIT.Fe_Total, "0.00")
            .Cells(10, 2).Text = Format(CurrentAnimal.GIT.Zn_Total, "0.00")
            .Cells(11, 2).Text = Format(CurrentAnimal.GIT.Cu_Total, "0.00")
            .Cells(12, 2).Text = Format(CurrentAnimal.GIT.Mn_Total, "0.00")
            .Cells(13, 2).Text = Format(CurrentAnimal.GIT.Se_Total, "0.00")
            .Cells(14, 2).Text = Format(CurrentAnimal.GIT.Co_Total, "0.00")
            .Cells(15, 2).Text = Format(CurrentAnimal.GIT.I_Total, "0.00")
            .Cells(16, 2).Text = Format(CurrentAnimal.GIT.VitA_Total, "0.00")
            .Cells(17, 2).Text = Format(CurrentAnimal.GIT.VitD_Total, "0.00")
            .Cells(18, 2).Text = Format(CurrentAnimal.GIT.VitE_Total, "0.00")
            .Cells(20, 2).Text = Format(CurrentAnimal.GIT.Chromium_Total, "0.00")

            ''Total Available Col
            .Cells(2, 3).Text = Format(CurrentAnimal.GIT.Ca_Total_Avail, "0.00")
            .Cells(3, 3).Text = Format(CurrentAnimal.GIT.P_Total_Avail, "0.00")
            .Cells(4, 3).Text = Format(CurrentAnimal.GIT.Mg_Total_Avail, "0.00")
            .Cells(5, 3).Text = Format(CurrentAnimal.GIT.K_Total_Avail, "0.00")
            .Cells(6, 3).Text = Format(CurrentAnimal.GIT.S_Total_Avail, "0.00")
            .Cells(7, 3).Text = Format(CurrentAnimal.GIT.Na_Total_Avail, "0.00")
            .Cells(8, 3).Text = Format(CurrentAnimal.GIT.Cl_Total_Avail, "0.00")
            .Cells(9, 3).Text = Format(CurrentAnimal.GIT.Fe_Total_Avail, "0.00")
            .Cells(10, 3).Text = Format(CurrentAnimal.GIT.Zn_Total_Avail, "0.00")
            .Cells(11, 3).Text = Format(CurrentAnimal.GIT.Cu_Total_Avail, "0.00")
            .Cells(12, 3).Text = Format(CurrentAnimal.GIT.Mn_Total_Avail, "0.00")
            .Cells(13, 3).Text = Format(CurrentAnimal.GIT.Se_Total_Avail, "0.00")
            .Cells(14, 3).Text = Format(CurrentAnimal.GIT.Co_Total_Avail, "0.00")
            .Cells(15, 3).Text = Format(CurrentAnimal.GIT.I_Total_Avail, "0.00")
            .Cells(16, 3).Text = Format(CurrentAnimal.GIT.VitA_Total_Avail, "0.00")
            .Cells(17, 3).Text = Format(CurrentAnimal.GIT.VitD_Total_Avail, "0.00")
            .Cells(18, 3).Text = Format(CurrentAnimal.GIT.VitE_Total_Avail, "0.00")

            ''Total Requirement
            .Cells(2, 4).Text = Format(CurrentAnimal.Total_Ca_Req, "0.00")
            .Cells(3, 4).Text = Format(CurrentAnimal.Total_P_Req, "0.00")
            .Cells(4, 4).Text = Format(CurrentAnimal.Total_Mg_Req, "0.00")
            .Cells(5, 4).Text = Format(CurrentAnimal.Total_K_Req, "0.00")
            .Cells(6, 4).Text = Format(CurrentAnimal.Total_S_Req, "0.00")
            .Cells(7, 4).Text = Format(CurrentAnimal.Total_Na_Req, "0.00")
            .Cells(8, 4).Text = Format(CurrentAnimal.Total_Cl_Req, "0.00")
            .Cells(9, 4).Text = Format(CurrentAnimal.Total_Fe_Req, "0.00")
            .Cells(10, 4).Text = Format(CurrentAnimal.Total_Zn_Req, "0.00")
            .Cells(11, 4).Text = Format(CurrentAnimal.Total_Cu_Req, "0.00")
            .Cells(12, 4).Text = Format(CurrentAnimal.Total_Mn_Req, "0.00")
            .Cells(13, 4).Text = Format(CurrentAnimal.Total_Se_Req, "0.00")
            .Cells(14, 4).Text = Format(CurrentAnimal.Total_Co_Req, "0.00")
            .Cells(15, 4).Text = Format(CurrentAnimal.Total_I_Req, "0.00")
            .Cells(16, 4).Text = Format(CurrentAnimal.Total_VitA_Req, "0.00")
            .Cells(17, 4).Text = Format(CurrentAnimal.Total_VitD_Req, "0.00")
            .Cells(18, 4).Text = Format(CurrentAnimal.Total_VitE_Req, "0.00")

            ''Total Balance
            .Cells(2, 5).Text = Format(CurrentAnimal.Ca_Balance, "0.00") & " g/day"
            .Cells(3, 5).Text = Format(CurrentAnimal.P_Balance, "0.00") & " g/day"
            .Cells(4, 5).Text = Format(CurrentAnimal.Mg_Balance, "0.00") & " g/day"
            .Cells(5, 5).Text = Format(CurrentAnimal.K_Balance, "0.00") & " g/day"
            .Cells(6, 5).Text = Format(CurrentAnimal.S_Balance, "0.00") & " g/day"
            .Cells(7, 5).Text = Format(CurrentAnimal.Na_Balance, "0.00") & " g/day"
            .Cells(8, 5).Text = Format(CurrentAnimal.Cl_Balance, "0.00") & " g/day"
            .Cells(9, 5).Text = Format(CurrentAnimal.Fe_Balance, "0.00") & " mg/day"
            .Cells(10, 5).Text = Format(CurrentAnimal.Zn_Balance, "0.00") & " mg/day"
            .Cells(11, 5).Text = Format(CurrentAnimal.Cu_Balance, "0.00") & " mg/day"
            .Cells(12, 5).Text = Format(CurrentAnimal.Mn_Balance, "0.00") & " mg/day"
            .Cells(13, 5).Text = Format(CurrentAnimal.Se_Balance, "0.00") & " mg/day"
            .Cells(14, 5).Text = Format(CurrentAnimal.Co_Balance, "0.00") & " mg/day"
            .Cells(15, 5).Text = Format(CurrentAnimal.I_Balance, "0.00") & " mg/day"
            .Cells(16, 5).Text = Format(CurrentAnimal.VitA_Balance, "0.00") & " KIU/day"
            .Cells(17, 5).Text = Format(CurrentAnimal.VitD_Balance, "0.00") & " KIU/day"
            .Cells(18, 5).Text = Format(CurrentAnimal.VitE_Balance, "0.00") & " IU/day"

            ''Percent Requirement
            .Cells(2, 6).Text = Format(CurrentAnimal.per_Ca_Req, "0%")
            .Cells(3, 6).Text = Format(CurrentAnimal.per_P_Req, "0%")
            .Cells(4, 6).Text = Format(CurrentAnimal.per_Mg_Req, "0%")
            .Cells(5, 6).Text = Format(CurrentAnimal.per_K_Req, "0%")
            .Cells(6, 6).Text = Format(CurrentAnimal.per_S_Req, "0%")
            .Cells(7, 6).Text = Format(CurrentAnimal.per_Na_Req, "0%")
            .Cells(8, 6).Text = Format(CurrentAnimal.per_Cl_Req, "0%")
            .Cells(9, 6).Text = Format(CurrentAnimal.per_Fe_Req, "0%")
            .Cells(10, 6).Text = Format(CurrentAnimal.per_Zn_Req, "0%")
            .Cells(11, 6).Text = Format(CurrentAnimal.per_Cu_Req, "0%")
            .Cells(12, 6).Text = Format(CurrentAnimal.per_Mn_Req, "0%")
            .Cells(13, 6).Text = Format(CurrentAnimal.per_Se_Req, "0%")
            .Cells(14, 6).Text = Format(CurrentAnimal.per_Co_Req, "0%")
            .Cells(15, 6).Text = Format(CurrentAnimal.per_I_Req, "0%")
            .Cells(16, 6).Text = Format(CurrentAnimal.per_VitA_Req, "0%")
            .Cells(17, 6).Text = Format(CurrentAnimal.per_VitD_Req, "0%")
            .Cells(18, 6).Text = Format(CurrentAnimal.per_VitE_Req, "0%")

            ' A dash marks nutrients that have no organic share. Only the Zn, Cu, Mn, Se and Co
            ' rows, 10 to 14, show a value.
            .Cells(2, 7).Text = "-"
            .Cells(3, 7).Text = "-"
            .Cells(4, 7).Text = "-"
            .Cells(5, 7).Text = "-"
            .Cells(6, 7).Text = "-"
            .Cells(7, 7).Text = "-"
            .Cells(8, 7).Text = "-"
            .Cells(9, 7).Text = "-"
            ' Here "%" is appended as plain text rather than used as a format character, so the
            ' value is shown unscaled: a per_Org_Zinc of 45.5 shows as "45.50%", unlike the
            ' fraction-based %Rqd column.
            .Cells(10, 7).Text = Format(CurrentAnimal.GIT.per_Org_Zinc, "0.00") & "%"
            .Cells(11, 7).Text = Format(CurrentAnimal.GIT.per_Org_Copper, "0.00") & "%"
            .Cells(12, 7).Text = Format(CurrentAnimal.GIT.per_Org_Manganese, "0.00") & "%"
            .Cells(13, 7).Text = Format(CurrentAnimal.GIT.per_Org_Selenium, "0.00") & "%"
            .Cells(14, 7).Text = Format(CurrentAnimal.GIT.per_Org_Cobalt, "0.00") & "%"
            .Cells(15, 7).Text = "-"
            .Cells(16, 7).Text = "-"
            .Cells(17, 7).Text = "-"
            .Cells(18, 7).Text = "-"


            'Set the Col Width
            Dim cnt As Integer
            ' The widths add up to 3+3+2+2+1.5+3+1.5+3 = 19 cm, which matches the table width set
            ' below. Any change to a column width must keep that sum, or the columns and the table
            ' width will disagree.
            For cnt = 0 To 7
                Select Case cnt
                    Case 0 : .Cols(cnt).Width = New C1.C1Preview.Unit(3, UnitTypeEnum.Cm)
                    Case 1 : .Cols(cnt).Width = New C1.C1Preview.Unit(3, UnitTypeEnum.Cm)
                    Case 2, 3 : .Cols(cnt).Width = New C1.C1Preview.Unit(2, UnitTypeEnum.Cm)
                    Case 4 : .Cols(cnt).Width = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
                    Case 5 : .Cols(cnt).Width = New C1.C1Preview.Unit(3, UnitTypeEnum.Cm)
                    Case 6 : .Cols(cnt).Width = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
                    Case 7 : .Cols(cnt).Width = New C1.C1Preview.Unit(3, UnitTypeEnum.Cm)
                End Select
                ' Alignment is set per column, so it applies to header and data cells alike.
                .Cols(cnt).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(cnt).Style.TextAlignVert = AlignVertEnum.Center
            Next

            ''Set the Row Height
            Dim Height As Single = 0
            ' Rows.Count reflects the highest row written above, row 20, so 21 rows at 0.5 cm give
            ' a total Height of 10.5 cm.
            For cnt = 0 To .Rows.Count - 1
                .Rows(cnt).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
                ' Height is accumulated in centimetres alongside each row's height, so the 0.5
                ' here must change together with the 0.5 on the row above, or the table height
                ' will not match its rows.
                Height += 0.5
            Next

            ''Set the Width and Height of the Table
            .Width = New C1.C1Preview.Unit(19, UnitTypeEnum.Cm)
            ' An explicit height equal to the sum of the row heights fixes the table's size rather
            ' than leaving it to the layout.
            .Height = New C1.C1Preview.Unit(Height, UnitTypeEnum.Cm)

            ''Set All cell GridLines
            .Style.GridLines.All = New LineDef(Color.Black)

        End With
        ' The table is returned unattached. Adding it to a document body and positioning it is the
        ' caller's job.
        Return MinVitTbl

    End Function
#End Region


    ''' <summary>
    ''' Appends a fatty-acids page to Doc.Body in flow order: a title, a 0.5 cm gap, the ration
    ''' summary, the fatty-acids table at a set offset, and a trailing 0.5 cm gap. It then generates
    ''' the document. The order of the Add calls is the order in which the parts appear on the page.
    ''' </summary>
    Public Sub FattyAcidsReport(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String)
        With Doc
            Dim FattyAcidsTbl As New RenderTable()
            Dim SummaryTbl As New RenderTable()

            'Add title and Summary Table
            FattyAcidsTbl = ReportTitle(Doc, "Fatty Acids Report", -1)
            SummaryTbl = Summary(Doc, Location, Cattle, -1)
            .Body.Children.Add(FattyAcidsTbl)
            ' Spacer that separates the title block from the summary table.
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(SummaryTbl)

            ''Render Fatty Acids Requirement Table
            Dim frtTable As New RenderTable()
            ' curX is a module-level field assigned just before FattyAcidsTable runs and read just
            ' after it. Whatever value it holds once that call returns sets the table's left
            ' offset, 1.295 cm if it is left unchanged.
            curX = 1.295
            frtTable = FattyAcidsTable(Doc, Location, Cattle)
            frtTable.X = New Unit(curX, UnitTypeEnum.Cm)
            ' The vertical offset is taken from curY as it stands in the module field. This
            ' routine does not assign curY.
            frtTable.Y = New Unit(curY, UnitTypeEnum.Cm)
            .Body.Children.Add(frtTable)

            ''Add spaces at the end of the table
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            ' Generate runs only after every child has been added to Body, so the layout it
            ' produces includes all of them.
            .Generate()

        End With
    End Sub

End Module
