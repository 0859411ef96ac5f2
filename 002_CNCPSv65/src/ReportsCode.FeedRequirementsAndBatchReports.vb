Option Strict Off
Option Explicit On

Imports C1.C1Preview
Imports CNCPS_Class_Library

Partial Module ReportsCode
	
    ''' <summary>
    ''' Builds and shows the landscape feed requirements preview. It creates a report form, attaches
    ''' the header and footer text from Settings, and appends a title, a half-inch gap and the table
    ''' from FarmFeedReqsReportTable. It then generates the document and shows the form. It returns
    ''' early, with no form created, when the farm has no feeds.
    ''' </summary>
    Public Sub CreateFarmFeedReqsReport()
        Dim Doc As C1.C1Preview.C1PrintDocument
        Dim ReportHeader As String
        Dim ReportFooter As String
        Dim Image As C1.C1Preview.RenderImage
        Dim PLayout As C1.C1Preview.PageLayout
        Dim Footer As C1.C1Preview.RenderText
        Dim HorzTbl, MainTbl As C1.C1Preview.RenderTable
        Dim unitObj As C1.C1Preview.Unit

        ' With no feeds there would be no data rows, so no form is opened at all.
        If Farm.Feeds.Count = 0 Then Exit Sub

        '**** The code below should appear if the report uses a landscape layout
        Dim frm As New frmReport()
        ' As an MDI child of MainForm the preview opens inside the main window. Clearing Doc makes
        ' sure the body starts empty before anything is appended.
        frm.MdiParent = MainForm
        frm.picLogo.Image = Nothing
        Doc = frm.Doc
        frm.Doc.Clear()

        'Initialize 
        ReportHeader = Settings.ReportHeader
        ReportFooter = Settings.ReportFooter
        HorzTbl = New C1.C1Preview.RenderTable
        MainTbl = New C1.C1Preview.RenderTable
        Image = New C1.C1Preview.RenderImage
        Image.Image = frm.picLogo.Image
        Footer = Nothing

        'Initialize the footer
        If Not Settings.UseDisclaimer Then
            ' The footer font size depends on UseDisclaimer: 8 pt without it and 6 pt with it. In
            ' both branches an empty ReportFooter leaves Footer as Nothing, which the checks below
            ' rely on.
            If ReportFooter <> "" Then
                Footer = New C1.C1Preview.RenderText(ReportFooter, New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular))
            End If
        Else
            If ReportFooter <> "" Then
                Footer = New C1.C1Preview.RenderText(ReportFooter, New Font(Settings.ProgramFont.Name, 6, FontStyle.Regular))
            End If
        End If
        If Not Footer Is Nothing Then
            Footer.Style.TextAlignHorz = AlignHorzEnum.Center
        End If

        'Initialize the header
        If ReportHeader <> "" Then
            HorzTbl.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            HorzTbl.Cells(0, 0).Text = ReportHeader
            HorzTbl.Height = New Unit(1.5, UnitTypeEnum.Inch)
            HorzTbl.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Inch)
            ' curY ends up as 2 in on both paths, so the header setting does not change where the
            ' main table is placed.
            curY = 2
        Else
            curY = 2
        End If

        'Display page layout
        PLayout = New C1.C1Preview.PageLayout
        PLayout.PageSettings = New C1.C1Preview.C1PageSettings()

        If HorzTbl.Rows.Count > 0 Then
            PLayout.PageHeader = HorzTbl
        End If
        If Not Footer Is Nothing Then
            PLayout.PageFooter = Footer
        End If
        ' All four margins are 0.635 in, and curX is set to the same value so the title and table
        ' line up with the left margin. Landscape is set here, and BatchReportTitle reads it to
        ' choose its alignment.
        PLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Inch)
        PLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Inch)
        PLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Inch)
        PLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Inch)
        PLayout.PageSettings.Landscape = True
        curX = 0.635
        ' The layout is assigned before any body content is added, so every page uses these
        ' margins, this header and this footer.
        Doc.PageLayout = PLayout

        'Set the Zoom to the user preferred zoom
        frm.PrintPreview.PreviewPane.ZoomFactor = Settings.DefaultZoom / 100.0#

        Dim strUnits As String
        ' The unit label follows the same Settings.Metric flag that FarmFeedReqsReportTable uses
        ' to pick its ton factor, so the caption and the numbers always agree.
        If Settings.Metric Then
            strUnits = " (Metric Tons, As-Fed/cycle)"
        Else
            strUnits = " (Short Tons, As-Fed/cycle)"
        End If
        frm.Text = "Farm/Locations Feed Requirements Report" & strUnits

        ' Open the document for appending
        curX = 0.635
        Dim ReportTitleTbl As New C1.C1Preview.RenderTable
        ' The same title string is used for the window caption above and for the title table
        ' placed in the body.
        ReportTitleTbl = ReportTitle(Doc, "Farm/Locations Feed Requirements Report" & strUnits, -1)

        ReportTitleTbl.X = New Unit(curX, UnitTypeEnum.Inch)

        ' Body children render in the order they are added: title, then a 0.5 in gap, then the
        ' data table.
        With Doc
            .Body.Children.Add(ReportTitleTbl)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)))

            MainTbl = FarmFeedReqsReportTable(Doc)

            ' Add the table
            MainTbl.X = New Unit(curX, UnitTypeEnum.Inch)
            MainTbl.Y = New Unit(curY, UnitTypeEnum.Inch)
            ' The first three rows hold the merged column headings. Marking them as a page header
            ' makes them repeat at the top of every page a long feed list runs onto.
            MainTbl.RowGroups(0, 3).Header = C1.C1Preview.TableHeaderEnum.Page
            .Body.Children.Add(MainTbl)

            ' Close the document
            .Generate()
        End With

        'Display the report
        frm.Size = New System.Drawing.Size(0.95 * MainForm.ClientSize.Width, 0.85 * MainForm.ClientSize.Height)
        frm.Show()

    End Sub

    ''' <summary>
    ''' Returns the data grid for the farm report. Rows 0 to 2 are the merged headings and each feed
    ''' takes one row from row 3 on. Column 0 holds the feed ID, columns 1 to N hold the locations
    ''' and column N+1 holds the farm total. Each location cell adds up every cattle group at that
    ''' location whose ration contains the feed. Each group adds days in cycle × displayed as-fed
    ''' amount × number of animals × the ton factor.
    ''' </summary>
    Public Function FarmFeedReqsReportTable(ByVal Doc As C1.C1Preview.C1PrintDocument) As C1.C1Preview.RenderTable

        Dim MainTbl As New C1.C1Preview.RenderTable
        Dim FeedID As String
        Dim locName As String
        Dim TotalCol As Integer
        Dim RationObj As clsRation
        Dim Cattle As clsCattle
        Dim FeedTotal As Single
        Dim LocationTotal As Single
        Dim CattleTotal As Single
        Dim FarmTotal As Single
        Dim c, r, l, c2, y, z, q As Integer
        Dim CattleIterator As String
        Dim FeedConv As Single
        Dim unitObj As C1.C1Preview.Unit
        Dim ColumnWidth As Single
        Dim RowHeight As Single
        Dim TotalHeight As Single

        With MainTbl
            'Assign styles
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)

            'Add the column headers
            .Cells(0, 0).Text = "Feed Name"
            ' Location columns start at 1 because column 0 holds the feed. With two locations they
            ' use columns 1 and 2, and TotalCol becomes 3.
            For l = 1 To Farm.LocationNames.Count
                .Cells(0, l).Text = Farm.LocationNames(l - 1)
            Next
            TotalCol = Farm.LocationNames.Count + 1
            .Cells(0, TotalCol).Text = "Farm Total"

            If Settings.Metric Then
                'Add the metric tons conversion value (1000 kg/MT)
                FeedConv = 0.001
            Else
                'Add the short tons conversion value (2000 lb/short ton)
                FeedConv = 0.0005
            End If

            'Merge the first columns
            For c = 0 To .Cols.Count - 1
                ' At this point the table has columns 0 to TotalCol, so every heading spans rows 0
                ' to 2. That span is why data rows are written at r + 3.
                .Cells(0, c).SpanRows = 3
            Next

            'Add the data
            For r = 0 To Farm.FeedIDs.Count - 1
                FeedID = Farm.FeedIDs(r)
                ' Column 0 shows the feed ID string from Farm.FeedIDs under the "Feed Name"
                ' heading.
                .Cells(r + 3, 0).Text = FeedID

                ' FarmTotal restarts for each feed row and gathers that feed's location totals
                ' across the row.
                FarmTotal = 0
                If Farm.LocationNames.Count > 0 Then
                    For l = 0 To Farm.LocationNames.Count - 1
                        locName = Farm.LocationNames(l)
                        LocationTotal = 0

                        ' A location with no Cattle collection or no group names still gets a
                        ' cell, showing 0.00.
                        If Not (Farm.Locations(locName).Cattle Is Nothing) Then
                            If Farm.Locations(locName).CattleNames.Count > 0 Then
                                For c2 = 0 To Farm.Locations(locName).CattleNames.Count - 1
                                    CattleIterator = Farm.Locations(locName).CattleNames(c2)
                                    Cattle = Farm.Locations(locName).Cattle(CattleIterator)
                                    Dim ex As Exception
                                    ' Any exception while looking up the recipe or building the
                                    ' ration leaves RationObj as Nothing. The group is then
                                    ' skipped, so it adds nothing, instead of stopping the whole
                                    ' report.
                                    Try
                                        RationObj = New clsRation(Farm.Recipes(Cattle.RecipeName), Cattle.TotalDMFed)
                                    Catch ex
                                        RationObj = Nothing
                                    End Try

                                    If Not IsNothing(RationObj) AndAlso RationObj.ContainsFeedID(FeedID) Then
                                        ' Example, metric: a 30-day cycle, a displayed as-fed
                                        ' amount of 20 and 100 animals give 30 × 20 × 100 × 0.001
                                        ' = 60, printed as 60.00. A group whose ration lacks this
                                        ' feed adds nothing.
                                        LocationTotal += Cattle.DaysInCycle * DisplayWeight(RationObj.AsFed(FeedID)) * Cattle.NumAnimals * FeedConv
                                    End If
                                Next c2
                            End If
                        End If

                        FarmTotal += LocationTotal
                        ' Each cell uses two decimals, so a location with no matching groups shows
                        ' 0.00.
                        .Cells(r + 3, l + 1).Text = Format(LocationTotal, "0.00")
                    Next l
                End If

                ' The farm total is written even when there are no locations, in which case it
                ' shows 0.00.
                .Cells(r + 3, TotalCol).Text = Format(FarmTotal, "0.00")
            Next

            'Set the widths of the columns
            ColumnWidth = 18.66 / (Farm.Locations.Count + 1)
            ' The loop covers columns 0 through Count + 1: the feed column, each location and the
            ' total. Every column is centered both horizontally and vertically.
            For l = 0 To Farm.Locations.Count + 1
                Select Case l
                    Case 0
                        .Cols(l).Width = New Unit(8, UnitTypeEnum.Inch)
                    Case Else
                        .Cols(l).Width = New Unit(ColumnWidth, UnitTypeEnum.Inch)
                End Select
                CType(.Cols(l), C1.C1Preview.TableVector).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                CType(.Cols(l), C1.C1Preview.TableVector).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            Next l

            'Set the heights of the rows
            TotalHeight = 0
            ' Every row, the three heading rows included, is 0.5 in tall. TotalHeight is 0.5 × row
            ' count, so 2 feeds give 5 rows and 2.5 in.
            For l = 0 To .Rows.Count - 1
                .Rows(l).Height = New Unit(0.5, UnitTypeEnum.Inch)
                TotalHeight = TotalHeight + 0.5
            Next l

            .Width = New Unit(26.66, UnitTypeEnum.Inch)
            .Height = New Unit(TotalHeight, UnitTypeEnum.Inch)

            ' Black lines are drawn on every cell border, both around the table and between cells.
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)
        End With

        'Return the table
        FarmFeedReqsReportTable = MainTbl

    End Function
    ''' <summary>
    ''' Appends the mixing sheets for one cattle group, found by location and group name, to Doc and
    ''' then generates it. When BatchSheet_NumAnimals is False, it prints one batch sheet and/or one
    ''' running-total sheet, passing feeding number 0. Otherwise it prints a pair for each feeding 1
    ''' to 4 whose fraction is above zero. ShowBatchesGrid and ShowRunningTotals choose which of the
    ''' two kinds appear. Each sheet is a title, a 0.25 in gap, the table from BatchSheetTable and a
    ''' 0.75 in gap.
    ''' </summary>
    Public Sub BatchReport(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal Location As String, ByVal Cattle As String)
        Dim Batch1SheetTitle As New C1.C1Preview.RenderTable
        Dim Batch1RTSheetTitle As New C1.C1Preview.RenderTable
        Dim Batch2SheetTitle As New C1.C1Preview.RenderTable
        Dim Batch2RTSheetTitle As New C1.C1Preview.RenderTable
        Dim Batch3SheetTitle As New C1.C1Preview.RenderTable
        Dim Batch3RTSheetTitle As New C1.C1Preview.RenderTable
        Dim Batch4SheetTitle As New C1.C1Preview.RenderTable
        Dim Batch4RTSheetTitle As New C1.C1Preview.RenderTable
        Dim Batch1Sheet As New C1.C1Preview.RenderTable
        Dim Batch1RTSheet As New C1.C1Preview.RenderTable
        Dim Batch2Sheet As New C1.C1Preview.RenderTable
        Dim Batch2RTSheet As New C1.C1Preview.RenderTable
        Dim Batch3Sheet As New C1.C1Preview.RenderTable
        Dim Batch3RTSheet As New C1.C1Preview.RenderTable
        Dim Batch4Sheet As New C1.C1Preview.RenderTable
        Dim Batch4RTSheet As New C1.C1Preview.RenderTable
        Dim BatchObj As clsCattle
        Dim Sep1 As C1.C1Preview.RenderText
        Dim Sep1RT As C1.C1Preview.RenderText
        Dim Sep2 As C1.C1Preview.RenderText
        Dim Sep2RT As C1.C1Preview.RenderText
        Dim Sep3 As C1.C1Preview.RenderText
        Dim Sep3RT As C1.C1Preview.RenderText
        Dim Sep4 As C1.C1Preview.RenderText
        Dim Sep4RT As C1.C1Preview.RenderText
        Dim HalfInchSep As C1.C1Preview.RenderEmpty
        Dim Index As Integer

        ' Both keys must exist in Farm; the group's flags and feeding fractions drive every choice
        ' below.
        BatchObj = Farm.Locations(Location).Cattle(Cattle)
        With Doc
            'Add the initial gap
            HalfInchSep = New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch))
            .Body.Children.Add(HalfInchSep)

            ' This flag picks the mode: False gives the single whole-cycle set and True gives the
            ' per-feeding sets.
            If BatchObj.BatchSheet_NumAnimals = False Then
                If BatchObj.ShowBatchesGrid Then
                    'Add the #1 Batch Sheet Title
                    Batch1SheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Batch Sheet")
                    .Body.Children.Add(Batch1SheetTitle)
                    .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                    'Add the #1 Batch Sheet
                    Batch1Sheet = BatchSheetTable(Doc, BatchObj, 0, False)
                    .Body.Children.Add(Batch1Sheet)
                    .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))

                    ' A page break follows the batch sheet only when a running-total sheet comes
                    ' next. The running totals then start on a new page and no empty trailing page
                    ' is added.
                    If BatchObj.ShowRunningTotals Then
                        'Add a page break
                        Sep1 = New C1.C1Preview.RenderText("")
                        Sep1.BreakAfter = C1.C1Preview.BreakEnum.Page
                        .Body.Children.Add(Sep1)
                    End If
                End If

                If BatchObj.ShowRunningTotals Then
                    'Add the  #1 Batch Running Total Sheet Title
                    Batch1RTSheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Running Total")
                    .Body.Children.Add(Batch1RTSheetTitle)
                    .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                    'Add the #1 Batch Running Total Sheet
                    Batch1RTSheet = BatchSheetTable(Doc, BatchObj, 0, True)
                    .Body.Children.Add(Batch1RTSheet)
                    .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))
                End If
            Else
                ' Index ends up as the number of sheets to print minus one, which is the number of
                ' page breaks needed. Example: feedings 1 and 2 above zero with both flags on
                ' gives 4 sheets, so Index is 3. Three breaks are added and the last sheet gets
                ' none.
                Index = -1
                If BatchObj.FeedingFrac1 > 0 Then
                    If BatchObj.ShowBatchesGrid Then Index += 1
                    If BatchObj.ShowRunningTotals Then Index += 1
                End If
                If BatchObj.FeedingFrac2 > 0 Then
                    If BatchObj.ShowBatchesGrid Then Index += 1
                    If BatchObj.ShowRunningTotals Then Index += 1
                End If
                If BatchObj.FeedingFrac3 > 0 Then
                    If BatchObj.ShowBatchesGrid Then Index += 1
                    If BatchObj.ShowRunningTotals Then Index += 1
                End If
                If BatchObj.FeedingFrac4 > 0 Then
                    If BatchObj.ShowBatchesGrid Then Index += 1
                    If BatchObj.ShowRunningTotals Then Index += 1
                End If

                If BatchObj.FeedingFrac1 > 0 Then
                    If BatchObj.ShowBatchesGrid Then
                        'Add the #1 Batch Sheet Title
                        Batch1SheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Batch Sheet - Feeding #1 (" & BatchObj.FeedingFrac1 & "%)")
                        .Body.Children.Add(Batch1SheetTitle)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Add the #1 Batch Sheet
                        Batch1Sheet = BatchSheetTable(Doc, BatchObj, 1, False)
                        .Body.Children.Add(Batch1Sheet)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))

                        ' A break is added only while later sheets remain, and each break added
                        ' uses up one count.
                        If Index > 0 Then
                            'Add a page break
                            Sep1 = New C1.C1Preview.RenderText("")
                            Sep1.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(Sep1)
                            Index -= 1
                        End If
                    End If

                    ' The running-total sheet for a feeding follows its batch sheet and uses the
                    ' same feeding number, with True selecting running totals.
                    If BatchObj.ShowRunningTotals Then
                        'Add the  #1 Batch Running Total Sheet Title
                        Batch1RTSheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Running Total - Feeding #1 (" & BatchObj.FeedingFrac1 & "%)")
                        .Body.Children.Add(Batch1RTSheetTitle)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Add the #1 Batch Running Total Sheet
                        Batch1RTSheet = BatchSheetTable(Doc, BatchObj, 1, True)
                        .Body.Children.Add(Batch1RTSheet)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))

                        If Index > 0 Then
                            'Add a page break
                            Sep1RT = New C1.C1Preview.RenderText("")
                            Sep1RT.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(Sep1RT)
                            Index -= 1
                        End If
                    End If
                End If

                If BatchObj.FeedingFrac2 > 0 Then
                    If BatchObj.ShowBatchesGrid Then
                        'Add the #2 Batch Sheet Title
                        Batch2SheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Batch Sheet - Feeding #2 (" & BatchObj.FeedingFrac2 & "%)")
                        .Body.Children.Add(Batch2SheetTitle)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Add the #2 Batch Sheet
                        Batch2Sheet = BatchSheetTable(Doc, BatchObj, 2, False)
                        .Body.Children.Add(Batch2Sheet)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))

                        If Index > 0 Then
                            'Add a page break
                            Sep2 = New C1.C1Preview.RenderText("")
                            Sep2.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(Sep2)
                            Index -= 1
                        End If
                    End If

                    If BatchObj.ShowRunningTotals Then
                        'Add the  #2 Batch Running Total Sheet Title
                        Batch2RTSheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Running Total - Feeding #2 (" & BatchObj.FeedingFrac2 & "%)")
                        .Body.Children.Add(Batch2RTSheetTitle)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Add the #2 Batch Running Total Sheet
                        Batch2RTSheet = BatchSheetTable(Doc, BatchObj, 2, True)
                        .Body.Children.Add(Batch2RTSheet)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))

                        If Index > 0 Then
                            'Add a page break
                            Sep2RT = New C1.C1Preview.RenderText("")
                            Sep2RT.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(Sep2RT)
                            Index -= 1
                        End If
                    End If
                End If

                If BatchObj.FeedingFrac3 > 0 Then
                    If BatchObj.ShowBatchesGrid Then
                        'Add the #3 Batch Sheet Title
                        Batch3SheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Batch Sheet - Feeding #3 (" & BatchObj.FeedingFrac3 & "%)")
                        .Body.Children.Add(Batch3SheetTitle)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Add the #3 Batch Sheet
                        Batch3Sheet = BatchSheetTable(Doc, BatchObj, 3, False)
                        .Body.Children.Add(Batch3Sheet)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))

                        If Index > 0 Then
                            'Add a page break
                            Sep3 = New C1.C1Preview.RenderText("")
                            Sep3.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(Sep3)
                            Index -= 1
                        End If
                    End If

                    If BatchObj.ShowRunningTotals Then
                        'Add the  #3 Batch Running Total Sheet Title
                        Batch3RTSheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Running Total - Feeding #3 (" & BatchObj.FeedingFrac3 & "%)")
                        .Body.Children.Add(Batch3RTSheetTitle)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Add the #3 Batch Running Total Sheet
                        Batch3RTSheet = BatchSheetTable(Doc, BatchObj, 3, True)
                        .Body.Children.Add(Batch3RTSheet)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))

                        If Index > 0 Then
                            'Add a page break
                            Sep3RT = New C1.C1Preview.RenderText("")
                            Sep3RT.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(Sep3RT)
                            Index -= 1
                        End If
                    End If
                End If

                ' Feeding #4 is always the last set printed in this mode.
                If BatchObj.FeedingFrac4 > 0 Then
                    If BatchObj.ShowBatchesGrid Then
                        'Add the #4 Batch Sheet Title
                        Batch4SheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Batch Sheet - Feeding #4 (" & BatchObj.FeedingFrac4 & "%)")
                        .Body.Children.Add(Batch4SheetTitle)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Add the #4 Batch Sheet
                        Batch4Sheet = BatchSheetTable(Doc, BatchObj, 4, False)
                        .Body.Children.Add(Batch4Sheet)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)))

                        If Index > 0 Then
                            'Add a page break
                            Sep4 = New C1.C1Preview.RenderText("")
                            Sep4.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(Sep4)
                            Index -= 1
                        End If
                    End If

                    ' The feeding #4 running total is always the final sheet, so it adds neither a
                    ' trailing gap nor a page break.
                    If BatchObj.ShowRunningTotals Then
                        'Add the  #4 Batch Running Total Sheet Title
                        Batch4RTSheetTitle = BatchReportTitle(Doc, BatchObj.Name & " Running Total - Feeding #4 (" & BatchObj.FeedingFrac4 & "%)")
                        .Body.Children.Add(Batch4RTSheetTitle)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Add the #4 Batch Running Total Sheet
                        Batch4RTSheet = BatchSheetTable(Doc, BatchObj, 4, True)
                        .Body.Children.Add(Batch4RTSheet)
                    End If
                End If
            End If
            ' Generate lays out the whole body, so it runs only after every sheet has been
            ' appended.
            Try
                .Generate()
            Catch ex As Exception
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Builds a one-row, two-cell title: the given text and a fixed program label in 12 pt bold,
    ''' 0.5 in tall. Doc.PageLayout must already be set, because its Landscape setting is read to
    ''' choose the alignment.
    ''' </summary>
    Public Function BatchReportTitle(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal TitleStr As String) As C1.C1Preview.RenderTable
        Dim BatchTbl As C1.C1Preview.RenderTable
        BatchTbl = New C1.C1Preview.RenderTable
        With BatchTbl
            .Cells(0, 0).Style.Font = New Font(Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 0).Text = TitleStr
            .Cells(0, 1).Style.Font = New Font(Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 1).Text = "CNCPS v. 6.5"
            ' In portrait both cells are centered. In landscape the title sits on the left and the
            ' label on the right, spreading across the wider page.
            If Not Doc.PageLayout.PageSettings.Landscape Then
                .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cells(0, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            Else
                .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                .Cells(0, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            End If
            .Height = New Unit(0.5, UnitTypeEnum.Inch)
            .Rows(0).Height = New Unit(0.5, UnitTypeEnum.Inch)
        End With
        BatchReportTitle = BatchTbl
    End Function
End Module
