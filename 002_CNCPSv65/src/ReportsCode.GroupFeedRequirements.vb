#Region " Imports "
Option Strict Off
Imports System.io
Imports System.Drawing.Printing
Imports CenterSpace.NMath.Core
Imports C1.C1Preview
Imports C1.C1Preview.Style
Imports ConversionFunctions
Imports C1.Win.C1Report
Imports CNCPS_Class_Library
#End Region
Partial Module ReportsCode
#Region " Group Feed Requirements "
    ''' <summary>
    ''' Builds a C1 RenderTable that shows, for each selected cattle group, the total amount of each
    ''' farm feed fed over the chosen period. The table has one column per group and one row per
    ''' feed that at least one group's recipe uses. Each group's per-head amounts come from its
    ''' recipe. They are multiplied by the period's days and the head count, then converted to
    ''' per-kg or tonnage display units. Both dry-matter and as-fed figures are built for every
    ''' feed, and FeedBasis picks which set is printed. Header rows come first, then the feed rows,
    ''' then a totals row.
    ''' </summary>
    Public Function GroupFeedReqsReportTable(ByVal Doc As C1PrintDocument, ByVal Groups As ArrayList, ByVal TimeIncr As String, ByVal perKG_Basis As Boolean, ByVal FeedBasis As String) As RenderTable
        Dim tbl As New RenderTable
        Dim NumFeedsInFarm As Integer = Farm.Feeds.Count
        Dim NumGroups As Integer = Groups.Count
        Dim Tons As Single
        Dim Ton1 As Single
        Dim Suite As Integer
        Dim MVHi As Single
        Dim UsedFeed As New ArrayList
        Dim Herds As New ArrayList
        Dim Groups_Cat As New ArrayList
        Dim AddFeed As New ArrayList
        Dim Feed_FreeChoice As New ArrayList
        Dim Feed_servedStored As New ArrayList

        Dim MVAF(NumGroups) As Single
        Dim MVTot(NumGroups) As Single
        Dim MVCPG(NumGroups) As String
        Dim MVCPGT(NumGroups) As String
        Dim moveTM(NumGroups) As String

        'breaks catted groups into the herds and catagories in seperate arrays 
        If Groups.Count > 0 Then
            For i As Integer = 0 To Groups.Count - 1
                ' Each group entry must contain a period, with the herd key before it and the
                ' category key after it; an entry without one fails on strs(1). Any text after a
                ' second period is ignored.
                Dim strs() As String = Groups.Item(i).ToString.Split("."c)
                Herds.Add(strs(0))
                Groups_Cat.Add(strs(1))
                MVTot(i) = 0
                MVAF(i) = 0
            Next
        End If


        ' Rows of Grps are written straight into table rows 0 to 4: 0 is the group name, 1 the
        ' head count, 2 the days per period and 4 the unit label. Row 3 is never filled, so that
        ' table row stays blank.
        Dim Grps(5, NumGroups) As String
        Dim MVFeeds As New ArrayList
        ' Holds the widest decimal format seen across all farm feeds, not just the ones printed;
        ' it is used only for the per-kg totals row.
        Dim Decim As String = "0"
        For j As Integer = 0 To NumGroups - 1
            Grps(0, j) = CStr(Groups.Item(j))
            Grps(1, j) = Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).NumAnimals()


            ' The unit prefix depends on both the metric setting and perKG_Basis, giving kg, MT,
            ' lbs or Tons.
            If Settings.Metric = True Then
                If perKG_Basis = True Then
                    MoveTM(j) = "kg/"
                Else
                    MoveTM(j) = "MT/"
                End If
            Else
                If perKG_Basis = True Then
                    MoveTM(j) = "lbs/"
                Else
                    MoveTM(j) = "Tons/"
                End If
            End If

            ' Days per period are fixed at 1, 30 or 365, or taken from the group's DaysInCycle. A
            ' TimeIncr matching none of these leaves the days cell and the period word blank.
            Select Case TimeIncr
                Case "per Day"
                    Grps(2, j) = 1
                    MoveTM(j) &= "Day"
                Case "per Month"
                    Grps(2, j) = 30
                    MoveTM(j) &= "Month"
                Case "per Year"
                    Grps(2, j) = 365
                    MoveTM(j) &= "Year"
                Case "per Cycle"
                    Grps(2, j) = Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).DaysInCycle
                    MoveTM(j) &= "Cycle"
            End Select

            If FeedBasis = "DM Basis" Then
                MoveTM(j) &= " (DM)"
            Else
                MoveTM(j) &= " (As-Fed)"
            End If

            ' The label is copied into Grps here, before moveTM is reused below for cost strings,
            ' so the header keeps the unit text.
            Grps(4, j) = MoveTM(j)
        Next

        Dim fid As String
        Dim Catt As Boolean

        Dim catdays As Integer
        Dim DMamt As Single
        Dim AFamt As Single
        Dim MVamt As Single
        Dim MVamt2 As Single
        Dim UnitIncr As String
        Dim Fmat As String
        Dim ff As String
        For o As Integer = 0 To NumFeedsInFarm - 1
            fid = Farm.FeedIDs(o)
            ' Single feeds are bucketed by FeedType text: Forage, then Min/Vit or Additive as
            ' MinVit, otherwise Conc. Composites always count as MinVit. An entry of any other
            ' type keeps the previous feed's bucket, and on the first feed it falls to the MinVit
            ' format.
            If TypeOf Farm.Feeds(fid) Is clsFeed Then
                MVHi = CType(Farm.Feeds(fid), clsFeed).BasePrice
                ff = CType(Farm.Feeds(fid), clsFeed).FeedType
                If ff.Contains("Forage") Then
                    ff = "Forage"
                ElseIf ff.Contains("Min/Vit") Then
                    ff = "MinVit"
                ElseIf ff.Contains("Additive") Then
                    ff = "MinVit"
                Else
                    ff = "Conc"
                End If
            ElseIf TypeOf Farm.Feeds(fid) Is clsComposite Then
                MVHi = CType(Farm.Feeds(fid), clsComposite).BasePrice
                ff = "MinVit"
            End If
            Select Case ff
                Case "Forage"
                    Fmat = Settings.ForagesDecimalStr
                Case "Conc"
                    Fmat = Settings.ConcDecimalStr
                Case Else
                    Fmat = Settings.MinVitDecimalStr
            End Select
            ' Decim only widens, never narrows. For example, feed formats "0.0", "0.000" and
            ' "0.00" in that order leave Decim at "0.000". Any format other than these three sets
            ' it to "0.0000".
            If (Fmat = "0.0") Then
                If (Decim = "0") Then
                    Decim = "0.0"
                End If
            ElseIf (Fmat = "0.00") Then
                If (Decim = "0") Or (Decim = "0.0") Then
                    Decim = "0.00"
                End If
            ElseIf (Fmat = "0.000") Then
                If (Decim <> "0.0000") Then
                    Decim = "0.000"
                End If
            Else
                Decim = "0.0000"
            End If
            ' Catt stays True until some group feeds a positive dry-matter amount of this feed.
            ' With no groups selected, every feed is skipped.
            Catt = True
            Dim ticks1 As New ArrayList
            Dim ticks2 As New ArrayList
            For j As Integer = 0 To NumGroups - 1
                ' The recipe splits the group's total DM fed into per-feed DM and as-fed amounts.
                ' Groups with no recipe, or whose recipe lacks this feed, contribute 0.
                Ton1 = Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).TotalDMFed
                MVamt = 0
                MVamt2 = 0
                If Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).Recipe IsNot Nothing Then
                    Tons = Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).Recipe.Get_TotalAsFed(Ton1)
                    If Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).Recipe.Feeds(fid) IsNot Nothing Then
                        MVamt = Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).Recipe.Get_DMamt(fid, Ton1)
                        MVamt2 = Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).Recipe.Get_AFamt(fid, Ton1)
                    End If
                End If
                If MVamt > 0 Then
                    Catt = False
                End If
                UnitIncr = TimeIncr
                Select Case UnitIncr
                    Case "per Day"
                        Suite = 1
                    Case "per Month"
                        Suite = 30
                    Case "per Year"
                        Suite = 365
                    Case "per Cycle"
                        Suite = Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).DaysInCycle
                End Select
                ' AFamt is built from the dry-matter amount MVamt, and MVamt2 from the as-fed
                ' amount. For example, 2.5 DM per head per day for 100 head per Month gives 2.5 ×
                ' 30 × 100 = 7500.
                AFamt = MVamt * Suite * Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).NumAnimals
                MVamt2 = MVamt2 * Suite * Farm.Locations(Herds(j)).Cattle(Groups_Cat(j)).NumAnimals
                ' Tonnage mode divides by 1000 before DisplayTon; in the example 7500 becomes 7.5.
                ' Per-kg mode passes the raw total to DisplayWeight.
                If perKG_Basis = True Then
                    AFamt = DisplayWeight(AFamt)
                    MVamt2 = DisplayWeight(MVamt2)
                Else
                    AFamt = DisplayTon(AFamt / 1000)
                    MVamt2 = DisplayTon(MVamt2 / 1000)
                End If
                ' ticks1 holds this feed's dry-matter totals and ticks2 its as-fed totals, one
                ' entry per group at index j. MVAF and MVTot accumulate the same values into
                ' per-group column totals.
                ticks1.Add(AFamt)
                ticks2.Add(MVamt2)
                MVAF(j) += AFamt
                MVTot(j) += MVamt2
            Next j
            ' These lists are appended together, so index n refers to the same feed in each. The
            ' feed's own format string travels with it in UsedFeed.
            If Catt = False Then
                MVFeeds.Add(CStr(fid))
                UsedFeed.Add(CStr(Fmat))
                AddFeed.Add(CStr(fid))
                Feed_FreeChoice.Add(CType(ticks1, ArrayList))
                Feed_servedStored.Add(CType(ticks2, ArrayList))
            End If
        Next
        Dim tot As Single = 0
        Dim MTTO As Single = 0
        Dim TONO As Single = 0
        Dim FEDCOST As Single = 0
        For k As Integer = 0 To NumGroups - 1
            Dim datapath As String
            If Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).Recipe IsNot Nothing Then
                Ton1 = Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).TotalDMFed
                Tons = Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).Recipe.Get_TotalAsFed(Ton1)
                ' Format returns text, which is converted back to Single, so tot holds the total
                ' cost rounded to two decimals.
                tot = Format(Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).Recipe.TotalCost(Ton1), "0.00")
                MTTO = (Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).Recipe.TotalCost(Ton1)) / DisplayWeight(Ton1)
                TONO = (Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).Recipe.TotalCost(Ton1)) / DisplayWeight(Tons)
                If FeedBasis = "DM Basis" Then
                    MVCPGT(k) = Format(MTTO, "0.00")
                Else
                    MVCPGT(k) = Format(TONO, "0.00")
                End If
                datapath = TimeIncr
                Select Case datapath
                    Case "per Day"
                        Suite = 1
                    Case "per Month"
                        Suite = 30
                    Case "per Year"
                        Suite = 365
                    Case "per Cycle"
                        Suite = Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).DaysInCycle
                End Select
                FEDCOST = (Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).Recipe.TotalCost(Ton1)) * Farm.Locations(Herds(k)).Cattle(Groups_Cat(k)).NumAnimals * Suite
            Else
                tot = 0
                MTTO = 0
                TONO = 0
                FEDCOST = 0
                MVCPGT(k) = Format(0, "0.00")
            End If
            MVCPG(k) = Format(tot, "0.00")
            ' moveTM is reused here to hold the period feed cost, which is total cost × head count
            ' × days.
            moveTM(k) = Format(FEDCOST, "0.00")
        Next k
        Dim rt As RenderTable
        rt = tbl
        rt.Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)

        Dim Crow As Integer
        Dim Ccol As Integer = 0
        Dim Titleindex As Integer = 0
        ' Writes Grps rows 0 to 4 into table rows 0 to 4, with group j in column j + 1. Column 0
        ' is left for row labels.
        Do
            Ccol = 0
            For i As Integer = 0 To NumGroups - 1
                Ccol += 1
                tbl.Cells(Crow, Ccol).Text = Grps(Titleindex, i)
            Next

            Crow += 1
            Titleindex += 1
        Loop Until Titleindex >= 5
        ' Feed rows start at row 5, directly under the five header rows, with the feed ID in
        ' column 0.
        Crow = 4
        For n As Integer = 0 To AddFeed.Count - 1
            Crow += 1
            tbl.Cells(Crow, 0).Text = CStr(AddFeed.Item(n))
        Next

        Crow = 4
        For n As Integer = 0 To AddFeed.Count - 1
            Crow += 1
            Ccol = 0
            For i As Integer = 0 To NumGroups - 1
                Ccol += 1
                ' DM Basis prints the dry-matter list. Any other FeedBasis prints the as-fed list,
                ' each cell formatted with its own feed's decimal string.
                If FeedBasis = "DM Basis" Then
                    tbl.Cells(Crow, Ccol).Text = Format(CType(Feed_FreeChoice.Item(n), ArrayList).Item(i), CStr(UsedFeed.Item(n)))
                Else
                    tbl.Cells(Crow, Ccol).Text = Format(CType(Feed_servedStored.Item(n), ArrayList).Item(i), CStr(UsedFeed.Item(n)))
                End If
            Next
        Next

        ' Skips one empty row between the last feed and the totals. For example, with 3 feeds the
        ' feeds fill rows 5 to 7 and the totals land on row 9.
        Crow += 2
        Ccol = 0
        Dim Tstr As String = ""

        If perKG_Basis = True Then
            If Settings.Metric = True Then
                Tstr = "Total kg/"
            Else
                Tstr = "Total lbs/"
            End If
        Else
            If Settings.Metric = True Then
                Tstr = "Total MT/"
            Else
                Tstr = "Total Tons/"
            End If
        End If
        Select Case TimeIncr
            Case "per Day"
                Tstr &= "Day "
            Case "per Month"
                Tstr &= "Month "
            Case "per Year"
                Tstr &= "Year "
            Case "per Cycle"
                Tstr &= "Cycle "
        End Select
        If FeedBasis = "DM Basis" Then
            Tstr &= "(DM Fed)"
        Else
            Tstr &= "(As-Fed)"
        End If

        tbl.Cells(Crow, 0).Text = Tstr
        ' Totals are printed only for the exact strings "DM Basis" and "As-Fed Basis"; any other
        ' value leaves the cells empty. Tonnage totals always use one decimal, and per-kg totals
        ' use Decim.
        For j As Integer = 0 To NumGroups - 1
            If FeedBasis = "DM Basis" Then
                If perKG_Basis = True Then
                    tbl.Cells(Crow, j + 1).Text = Format(MVAF(j), Decim)
                Else
                    tbl.Cells(Crow, j + 1).Text = Format(MVAF(j), "0.0")
                End If
            ElseIf FeedBasis = "As-Fed Basis" Then
                If perKG_Basis = True Then
                    tbl.Cells(Crow, j + 1).Text = Format(MVTot(j), Decim)
                Else
                    tbl.Cells(Crow, j + 1).Text = Format(MVTot(j), "0.0")
                End If
            End If
        Next

        ' Only rows 0 to 2 get labels. The blank row 3 and the unit row 4 have no label in column
        ' 0.
        tbl.Cells(0, 0).Text = "Group"
        tbl.Cells(1, 0).Text = "# Animals"
        tbl.Cells(2, 0).Text = "# Days"

        For k As Integer = 0 To tbl.Cols.Count - 1
            tbl.Cols(k).Style.TextAlignHorz = AlignHorzEnum.Center
            tbl.Cols(k).Style.TextAlignVert = AlignVertEnum.Center
        Next

        Dim tmh As Single = 0
        ' The group columns share 18 cm; for example, 3 groups give 4 columns and 18 / 3 = 6
        ' cm each.
        Dim cw As Single = (18 / (tbl.Cols.Count - 1))

        ' Every row, blank ones included, is 0.5 cm tall. The 10 rows of the 3-feed example give
        ' a 5 cm table.
        For i As Integer = 0 To tbl.Rows.Count - 1
            tbl.Rows(i).Height = New Unit(0.5, UnitTypeEnum.Cm)
            tmh += 0.5F
        Next

        ' The width is the 8 cm label column plus the 18 cm shared by the group columns.
        tbl.Width = New Unit(22 + 4, UnitTypeEnum.Cm)
        tbl.Height = New Unit(tmh, UnitTypeEnum.Cm)
        tbl.Cols(0).Width = New Unit(8, UnitTypeEnum.Cm)
        For i As Integer = 1 To tbl.Cols.Count - 1
            tbl.Cols(i).Width = New Unit(cw, UnitTypeEnum.Cm)
        Next

        tbl.Style.GridLines.All = New LineDef(Color.Black)


        rt = Nothing

        Return tbl
    End Function
#End Region
End Module
