Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.C1Preview
''' <summary>
''' MET is set to 0 and the rest follow in order, so LYS is 1, THR 3 and HIS 7. These numbers are
''' the indexes used to read LowerTract.AA_Abs.
''' </summary>
Public Enum AA
    MET = 0
    LYS
    ARG
    THR
    LEU
    ILE
    VAL
    HIS
    PHE
    TRP
End Enum

Partial Module ReportsCode

    ''' <summary>
    ''' Reads rumen passage rates and degraded carbohydrate and protein pools for the cattle keyed
    ''' by Location and Cattle under Farm.Locations. It formats each figure as text and lays them
    ''' out as label and value rows in a 9 cm, two-column gridded table.
    ''' </summary>
    Public Function AdvRumenValues_1(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim Table As New RenderTable(Doc)
        With Farm.Locations(Location).Cattle(Cattle)
            Dim Titles As New ArrayList
            ' Titles and Values grow in step, so index r of each list forms one table row. Adding
            ' to one list without the other shifts every later row.
            Dim Values As New ArrayList
            ' The three kp rates print with two decimals and no unit. Every other row in this
            ' table is suffixed with " g".
            Titles.Add("kp Forage") : Values.Add(Format(.GIT.Rumen.kpForage, "0.00"))
            Titles.Add("kp Conc") : Values.Add(Format(.GIT.Rumen.kpConc, "0.00"))
            Titles.Add("kp Liquid") : Values.Add(Format(.GIT.Rumen.kpLiquid, "0.00"))
            Titles.Add("Total RDCA1") : Values.Add(Format(.GIT.Rumen.TotalRDCA1, "0.00") & " g")
            Titles.Add("Total RDCA2") : Values.Add(Format(.GIT.Rumen.TotalRDCA2, "0.00") & " g")
            Titles.Add("Total RDCA3") : Values.Add(Format(.GIT.Rumen.TotalRDCA3, "0.00") & " g")
            Titles.Add("Total RDCA4") : Values.Add(Format(.GIT.Rumen.TotalRDCA4, "0.00") & " g")
            Titles.Add("Total RDCB1") : Values.Add(Format(.GIT.Rumen.TotalRDCB1, "0.00") & " g")
            Titles.Add("Total RDCB2") : Values.Add(Format(.GIT.Rumen.TotalRDCB2, "0.00") & " g")
            ' This row reads TotalPool_RDCB3 rather than a TotalRDCB3 property.
            Titles.Add("Total RDCB3") : Values.Add(Format(.GIT.Rumen.TotalPool_RDCB3, "0.00") & " g")
            Titles.Add("Total RDCC") : Values.Add(Format(.GIT.Rumen.TotalRDCC, "0.00") & " g")
            Titles.Add("Total RDPA") : Values.Add(Format(.GIT.Rumen.TotalRDPA, "0.00") & " g")
            Titles.Add("Total RDPB1") : Values.Add(Format(.GIT.Rumen.TotalRDPB1, "0.00") & " g")
            Titles.Add("Total RDPB2") : Values.Add(Format(.GIT.Rumen.TotalRDPB2, "0.00") & " g")
            Titles.Add("Total RDPB3") : Values.Add(Format(.GIT.Rumen.TotalRDPB3, "0.00") & " g")
            Titles.Add("Total RDPC") : Values.Add(Format(.GIT.Rumen.TotalRDPC, "0.00") & " g")
            Titles.Add("Total Energy Allowable - FC Bact") : Values.Add(Format(.GIT.Rumen.Total_EnergyAllow_FCBact, "0.00") & " g")
            Titles.Add("Total Energy Allowable - NFC Bact") : Values.Add(Format(.GIT.Rumen.Total_EnergyAllow_NFCBact, "0.00") & " g")

            With Table
                .Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)
                ' Rows are created only by the cells written here, so the row count used below
                ' equals Titles.Count.
                For r = 0 To Titles.Count - 1
                    .Cells(r, 0).Text = CStr(Titles.Item(r))
                    .Cells(r, 1).Text = CStr(Values.Item(r))
                Next
                ' The 6 cm and 3 cm columns add up to the 9 cm table width set below.
                .Cols(0).Width = New Unit(6, UnitTypeEnum.Cm)
                .Cols(1).Width = New Unit(3, UnitTypeEnum.Cm)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center

                ' Vert totals half a centimetre per row. With the 18 rows above it reaches 9.0 cm,
                ' which then becomes the table height.
                Dim Vert As Single = 0
                For g As Integer = 0 To .Rows.Count - 1
                    .Rows(g).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    Vert += 0.5
                Next

                .Width = New Unit(9, UnitTypeEnum.Cm)
                .Height = New Unit(Vert, UnitTypeEnum.Cm)
                ' A black line is drawn on every cell border.
                .Style.GridLines.All = New LineDef(Drawing.Color.Black)
            End With
        End With
        Return Table
    End Function

    ''' <summary>
    ''' Uses the same layout as AdvRumenValues_1, but shows nitrogen supply and requirement,
    ''' bacterial yields, carbohydrate and protein degraded and escaping, and four absorbed amino
    ''' acids.
    ''' </summary>
    Public Function AdvRumenValues_2(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String) As RenderTable
        Dim Table As New RenderTable(Doc)
        With Farm.Locations(Location).Cattle(Cattle)
            Dim Titles As New ArrayList
            Dim Values As New ArrayList
            Titles.Add("N Intake") : Values.Add(Format(.GIT.Rumen.N_Intake, "0.00") & " g")
            Titles.Add("Dietary NH3") : Values.Add(Format(.GIT.Rumen.Diet_NH3, "0.00") & " g")
            Titles.Add("Recycled NH3") : Values.Add(Format(.GIT.Rumen.Recycled_NH3, "0.00") & " g")
            Titles.Add("Peptide NH3") : Values.Add(Format(.GIT.Rumen.Peptide_NH3, "0.00") & " g")
            Titles.Add("NH3 Supply") : Values.Add(Format(.GIT.Rumen.NH3_Supply, "0.00") & " g")
            Titles.Add("FC Bact - NH3 Available") : Values.Add(Format(.GIT.Rumen.FCBact_NH3_Available, "0.00") & " g")
            Titles.Add("FC Bact - NH3 Required") : Values.Add(Format(.GIT.Rumen.FCBact_NH3_Required, "0.00") & " g")
            Titles.Add("NFC Bact - NH3 Required") : Values.Add(Format(.GIT.Rumen.NFCBact_NH3_Required, "0.00") & " g")
            Titles.Add("N Allowable Bact") : Values.Add(Format(.GIT.Rumen.N_Allowable_Bact, "0.00") & " g")
            Titles.Add("Total Rumen N Available") : Values.Add(Format(.GIT.Rumen.Total_N_Available, "0.00") & " g")
            Titles.Add("Total Rumen N Required") : Values.Add(Format(.GIT.Rumen.Total_N_Required, "0.00") & " g")
            Titles.Add("Total FC Bacterial Yield") : Values.Add(Format(.GIT.Rumen.TotalFCBact, "0.00") & " g")
            Titles.Add("Total NFC Bacterial Yield") : Values.Add(Format(.GIT.Rumen.TotalNFCBact, "0.00") & " g")
            Titles.Add("Bacterial NFC N Yield") : Values.Add(Format(.GIT.Rumen.Bact_NFC_N, "0.00") & " g")
            Titles.Add("Total Bacterial N Yield") : Values.Add(Format(.GIT.Rumen.Bacterial_N, "0.00") & " g")
            Titles.Add("Rumen CHO Degraded") : Values.Add(Format(.GIT.Rumen.CHO_Degraded, "0.00") & " g")
            Titles.Add("Rumen Protein Degraded") : Values.Add(Format(.GIT.Rumen.Protein_Degraded, "0.00") & " g")
            Titles.Add("Rumen CHO Escape") : Values.Add(Format(.GIT.Rumen.CHO_Escape, "0.00") & " g")
            Titles.Add("Rumen Protein Escape") : Values.Add(Format(.GIT.Rumen.Protein_Escape, "0.00") & " g")
            ' Reads the lower tract amino acid array by AA index: MET 0, LYS 1, HIS 7, THR 3.
            ' These rows use one decimal, unlike the two decimals used elsewhere.
            Titles.Add("MP - MET") : Values.Add(Format(.GIT.LowerTract.AA_Abs(AA.MET), "0.0") & " g")
            Titles.Add("MP - LYS") : Values.Add(Format(.GIT.LowerTract.AA_Abs(AA.LYS), "0.0") & " g")
            Titles.Add("MP - HIS") : Values.Add(Format(.GIT.LowerTract.AA_Abs(AA.HIS), "0.0") & " g")
            Titles.Add("MP - THR") : Values.Add(Format(.GIT.LowerTract.AA_Abs(AA.THR), "0.0") & " g")


            ' This layout block is a copy of the one in AdvRumenValues_1. Change both together so
            ' the two tables print alike.
            With Table
                .Style.Font = New Drawing.Font(Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)
                For r = 0 To Titles.Count - 1
                    .Cells(r, 0).Text = CStr(Titles.Item(r))
                    .Cells(r, 1).Text = CStr(Values.Item(r))
                Next
                .Cols(0).Width = New Unit(6, UnitTypeEnum.Cm)
                .Cols(1).Width = New Unit(3, UnitTypeEnum.Cm)
                .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center

                ' With 23 rows, Vert reaches 11.5 cm.
                Dim Vert As Single = 0
                For g As Integer = 0 To .Rows.Count - 1
                    .Rows(g).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    Vert += 0.5
                Next

                .Width = New Unit(9, UnitTypeEnum.Cm)
                .Height = New Unit(Vert, UnitTypeEnum.Cm)
                .Style.GridLines.All = New LineDef(Drawing.Color.Black)
            End With
        End With
        Return Table
    End Function

End Module
