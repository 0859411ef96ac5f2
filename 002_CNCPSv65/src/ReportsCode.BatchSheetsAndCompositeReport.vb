Imports C1.C1Preview
Imports C1.Win.C1Preview
Imports CNCPS_Class_Library
Partial Module ReportsCode

    ''' <summary>
    ''' Builds a grid with one row per fed feed and five quantity columns, one per herd size or
    ''' batch weight, then a Total row. FdNum 0 covers the whole day's feed and 1 to 4 take that
    ''' feeding's share. When RunningTotal is set, each cell shows the sum of its column so far
    ''' instead of that feed's own amount.
    ''' </summary>
    Public Function BatchSheetTable(ByVal Doc As C1PrintDocument, ByVal C As clsCattle, Optional ByVal FdNum As Integer = 0, Optional ByVal RunningTotal As Boolean = False) As RenderTable
        Dim frm As New RenderTable
        ' N holds the five column sizes. FN holds five integer dry-matter percentages used for
        ' feeds whose DM varies.
        Dim N(5) As Integer, FN(5) As Integer, NumFeeds As Single
        Dim FdID As String, FD As Single, Fnd As Boolean
        Dim R As clsRation, i As Integer, RndFd As Integer
        ' Per-column sums of the rounded amounts, so the Total row equals the sum of the printed
        ' cells rather than an unrounded figure.
        Dim RunT() As Single = {0, 0, 0, 0, 0}
        Dim AsFed(5) As Single, FdDM As Single, TotalAsFed As Single = 0
        Dim FdVary As Boolean, NewAsFed As Single, NewDM As Single, j As Integer, k As Integer, l As Integer
        Dim X As Single, Y As Single, rX As Integer, rY As Integer, rR As Integer, rC As Integer
        Dim cell1 As Integer, cell2 As Integer
        Dim Metric As Boolean, Scale As Single, BaseSt As Single

        ' The ration is rebuilt from the group's recipe and its total DM fed, so R.AsFed and
        ' R.DMFed give per-head amounts for every feed in the recipe.
        R = New clsRation(Farm.Recipes(C.RecipeName), C.TotalDMFed)

        ' NumFeeds scales a full day to one feeding. For example, FeedingFrac2 = 40 gives 0.4. Any
        ' other FdNum leaves NumFeeds at 0, so every amount rounds to 0.
        Select Case FdNum
            Case 0
                NumFeeds = 1
            Case 1
                NumFeeds = C.FeedingFrac1 / 100
            Case 2
                NumFeeds = C.FeedingFrac2 / 100
            Case 3
                NumFeeds = C.FeedingFrac3 / 100
            Case 4
                NumFeeds = C.FeedingFrac4 / 100
        End Select

        With frm
            ' Herd-size mode. The columns are centred on BaseNumInGroup, two steps either side;
            ' for example, base 100 and step 10 give 80, 90, 100, 110 and 120.
            If C.BatchSheet_NumAnimals Then 'Batch sheet based on Number of Animals
                N(0) = C.BaseNumInGroup - C.StepSize * 2
                N(1) = C.BaseNumInGroup - C.StepSize
                N(2) = C.BaseNumInGroup
                N(3) = C.BaseNumInGroup + C.StepSize
                N(4) = C.BaseNumInGroup + C.StepSize * 2
                ' Row 0 holds a caption spanning the five quantity columns, and row 1 holds the
                ' column labels, so feed rows start at row 2.
                .Cells(0, 2).Text = "Number of Animals"
                .Cells(0, 2).SpanCols = 5
                .Cells(1, 0).Text = "Feed"
                .Cells(1, 1).Text = "%DM"
                For i = 2 To 6
                    .Cells(1, i).Text = N(i - 2)
                Next


                rY = 1
                ' The feed object is found through the recipe's FeedID at the same index, so the
                ' recipe's feed order has to match the order of R.Feeds.
                For rFd As Integer = 0 To R.Feeds.Count - 1
                    FdID = R.Recipe.FeedID(rFd)
                    ' Only clsFeed entries can have varying DM. Any other entry, such as a
                    ' composite, always gets a single fixed-DM row.
                    If TypeOf R.Feeds(rFd) Is clsFeed Then
                        Fnd = False
                        FdVary = R.Feeds(FdID).VaryDM
                    Else
                        Fnd = True
                        FdVary = False
                    End If
                    FD = R.AsFed(FdID)

                    ' Feeds with no positive as-fed amount get no row and add nothing to the
                    ' totals.
                    If FD > 0 Then
                        rY += 1

                        ' Fixed-DM feeds, and every feed when a running total is asked for, take
                        ' one row. Otherwise a varying-DM feed gets a five-row block, one row per
                        ' DM level.
                        If FdVary = False Or RunningTotal Then
                            TotalAsFed += FD
                            ' The rounding step depends on the feed's class: forage first, then
                            ' MinVit feeds, then everything else as concentrate.
                            If R.Feeds(FdID).Forage > 0 Then
                                RndFd = C.ForageRound
                            ElseIf TypeOf R.Feeds(FdID) Is clsFeed AndAlso R.Feeds(FdID).FeedType = "MinVit" Then
                                RndFd = C.MinRound
                            Else
                                RndFd = C.ConcRound
                            End If

                            FdDM = R.Feeds(FdID).DM
                            .Cells(rY, 0).Text = FdID
                            .Cells(rY, 1).Text = Format(FdDM, "0.0") & "%"
                            For rX = 0 To 4
                                If RndFd > 0 Then
                                    ' Rounds to the nearest multiple of RndFd. For example, FD
                                    ' 12.3 × 80 head × 0.5 = 492; with RndFd 5, 492/5 = 98.4,
                                    ' which rounds to 98, giving 490. Math.Round's default sends
                                    ' exact halves to the even integer.
                                    NewAsFed = Math.Round(FD * N(rX) * NumFeeds / RndFd, 0) * RndFd
                                Else
                                    ' A rounding step of zero or less means rounding to whole
                                    ' units.
                                    NewAsFed = Math.Round(FD * N(rX) * NumFeeds, 0)
                                End If
                                RunT(rX) += NewAsFed
                                If Not RunningTotal Then
                                    .Cells(rY, rX + 2).Text = Format(DisplayWeight(NewAsFed), "0")
                                Else
                                    .Cells(rY, rX + 2).Text = Format(DisplayWeight(RunT(rX)), "0")
                                End If
                            Next
                        Else
                            FD = R.AsFed(FdID)
                            TotalAsFed += FD
                            If R.Feeds(FdID).Forage > 0 Then
                                RndFd = C.ForageRound
                            ElseIf TypeOf R.Feeds(FdID) Is clsFeed AndAlso R.Feeds(FdID).FeedType = "MinVit" Then
                                RndFd = C.MinRound
                            Else
                                RndFd = C.ConcRound
                            End If
                            FdDM = R.Feeds(FdID).DM

                            ' FN is Integer, so each assignment rounds. For example, FdDM 35.6
                            ' gives 32, 34, 36, 38 and 40, and the rows show those whole
                            ' percentages.
                            FN(0) = FdDM - 4
                            FN(1) = FdDM - 2
                            FN(2) = FdDM
                            FN(3) = FdDM + 2
                            FN(4) = FdDM + 4

                            For rX = 0 To 4
                                ' Holds DM intake fixed and recomputes as-fed for each DM level.
                                ' For example, 10 DM at 40% gives 10 / 0.4 = 25 as fed.
                                AsFed(rX) = R.DMFed(FdID) / (FN(rX) / 100)
                            Next

                            ' The feed name sits in the first row of the block and spans the five
                            ' rows that the loop below fills, one per DM level.
                            .Cells(rY + 1, 0).Text = FdID
                            .Cells(rY + 1, 0).SpanRows = 5
                            .Cells(rY + 1, 0).Style.TextAlignVert = AlignVertEnum.Center

                            For rR = 0 To 4
                                rY += 1
                                .Cells(rY, 1).Text = Format(FN(rR), "0.0") & "%"
                                For rC = 0 To 4
                                    If RndFd > 0 Then
                                        NewAsFed = Math.Round(AsFed(rR) * N(rC) * NumFeeds / RndFd, 0) * RndFd
                                    Else
                                        NewAsFed = Math.Round(AsFed(rR) * N(rC) * NumFeeds, 0)
                                    End If
                                    If rR = 2 Then RunT(rC) += NewAsFed
                                    .Cells(rY, rC + 2).Text = Format(DisplayWeight(NewAsFed), "0")
                                Next
                            Next
                        End If
                    End If
                Next
                ' The Total row goes directly after the last row written, whether that was a
                ' single feed row or a DM block.
                rY += 1
                .Cells(rY, 0).Text = "Total"
                For i = 0 To 4
                    .Cells(rY, i + 2).Text = Format(DisplayWeight(RunT(i)), "0")
                Next

            Else 'Batch sheet based on Total Weight

                ' Weight mode. The columns are total batch weights, two BatchStepSize steps either
                ' side of TotalBatchSize. Because N is Integer, fractional settings are rounded.
                N(0) = C.TotalBatchSize - C.BatchStepSize * 2
                N(1) = C.TotalBatchSize - C.BatchStepSize
                N(2) = C.TotalBatchSize
                N(3) = C.TotalBatchSize + C.BatchStepSize
                N(4) = C.TotalBatchSize + C.BatchStepSize * 2
                .Cells(0, 2).Text = "Size of Batch"
                .Cells(0, 2).SpanCols = 5
                .Cells(1, 0).Text = "Feed"
                .Cells(1, 1).Text = "%DM"
                For i = 2 To 6
                    .Cells(1, i).Text = N(i - 2)
                Next

                rY = 1
                ' Each feed's share of a batch is its fraction of the ration's total as-fed
                ' weight. DM variation does not apply in this mode.
                TotalAsFed = R.TotalAsFed
                For rFd As Integer = 0 To R.Feeds.Count - 1
                    FdID = R.Recipe.FeedID(rFd)
                    FD = R.AsFed(FdID)
                    If FD > 0 Then
                        rY += 1
                        If R.Feeds(FdID).Forage > 0 Then
                            RndFd = C.ForageRound
                        ElseIf TypeOf R.Feeds(FdID) Is clsFeed AndAlso R.Feeds(FdID).FeedType = "MinVit" Then
                            RndFd = C.MinRound
                        Else
                            RndFd = C.ConcRound
                        End If

                        FdDM = R.Feeds(FdID).DM
                        .Cells(rY, 0).Text = FdID
                        .Cells(rY, 1).Text = Format(FdDM, "0.0") & "%"
                        For rX = 0 To 4
                            ' Non-metric batch sizes are in pounds and are converted to kilograms
                            ' (0.45359 kg per lb) before dividing, so the amounts are computed in
                            ' kilograms.
                            If CNCPS_Main.Settings.Metric = True Then
                                BaseSt = N(rX)
                            Else
                                BaseSt = N(rX) * 0.45359
                            End If
                            If RndFd > 0 Then
                                ' Example: FD 5 of a total of 20 in a metric 1000 batch gives 250.
                                ' With RndFd 20, 250/20 = 12.5, which rounds to even 12, giving
                                ' 240.
                                NewAsFed = Math.Round(FD / TotalAsFed * BaseSt / RndFd, 0) * RndFd
                            Else
                                NewAsFed = Math.Round(FD / TotalAsFed * BaseSt, 0)
                            End If
                            RunT(rX) += NewAsFed
                            If Not RunningTotal Then
                                .Cells(rY, rX + 2).Text = Format(DisplayWeight(NewAsFed), "0")
                            Else
                                .Cells(rY, rX + 2).Text = Format(DisplayWeight(RunT(rX)), "0")
                            End If

                        Next
                    End If
                Next

                rY += 1
                .Cells(rY, 0).Text = "Total"
                For i = 0 To 4
                    .Cells(rY, i + 2).Text = Format(DisplayWeight(RunT(i)), "0")
                Next
            End If


            ' The column widths add up to the table width: 9.9 + 2.0 + 5 × 2.7 = 25.4 cm.
            Scale = 0
            .Cols(0).Width = New C1.C1Preview.Unit(9.9, UnitTypeEnum.Cm)
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(0).Style.TextAlignVert = AlignVertEnum.Center
            .Cols(1).Width = New C1.C1Preview.Unit(2.0, UnitTypeEnum.Cm)
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cols(1).Style.TextAlignVert = AlignVertEnum.Center
            For i = 2 To 6
                .Cols(i).Width = New C1.C1Preview.Unit(2.7, UnitTypeEnum.Cm)
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(i).Style.TextAlignVert = AlignVertEnum.Center
            Next

            .Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Center

            .Width = New C1.C1Preview.Unit(25.4, UnitTypeEnum.Cm)
            .Style.Font = New Font(Settings.ProgramFont.Name, 12, FontStyle.Regular)
            .Style.GridLines.All = New LineDef(Color.Black)
            .Rows(0).Style.Font = New Font(Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Rows(1).Style.Font = New Font(Settings.ProgramFont.Name, 12, FontStyle.Bold)
            ' Odd-numbered body rows are bolded for alternating emphasis. The two header rows and
            ' the last row (Total) are bolded separately.
            For i = 2 To .Rows.Count - 2
                If i Mod 2 = 1 Then
                    .Rows(i).Style.Font = New Font(Settings.ProgramFont.Name, 12, FontStyle.Bold)
                End If
            Next
            .Rows(.Rows.Count - 1).Style.Font = New Font(Settings.ProgramFont.Name, 12, FontStyle.Bold)
        End With
        Return frm
    End Function

    ''' <summary>
    ''' Opens a report window as an MDI child of the main form. It sets up the page layout with an
    ''' optional header and footer, adds the title, the farm and date lines and the composite
    ''' breakdown table, generates the document, and then shows and sizes the window.
    ''' </summary>
    Public Sub CreateCompositeReport(ByVal CompFeed As clsComposite)
        Dim myForm As New frmReport
        myForm.MdiParent = CNCPS_Main.MainForm
        myForm.picLogo.Image = Nothing
        With myForm
            Dim objDoc As C1PrintDocument = myForm.Doc
            Dim ReportTitleText As String
            Dim ReportHeaderText As String
            Dim ReportFooterText As String
            Dim RTable As RenderTable
            Dim PageHeader As RenderTable
            Dim LogoImage As RenderImage
            Dim PgLayout As PageLayout
            Dim C1_Info As C1.C1Preview.RenderText

            myForm.Doc.Clear()
            ReportHeaderText = CNCPS_Main.Settings.ReportHeader
            ReportFooterText = CNCPS_Main.Settings.ReportFooter

            PageHeader = New RenderTable
            LogoImage = New RenderImage
            LogoImage.Image = myForm.picLogo.Image
            ' The footer is printed smaller when the disclaimer setting is on. With empty footer
            ' text, C1_Info stays Nothing and no page footer is attached.
            If CNCPS_Main.Settings.UseDisclaimer = False Then
                If ReportFooterText <> "" Then
                    C1_Info = New RenderText(ReportFooterText, New System.Drawing.Font(CNCPS_Main.Settings.ProgramFont.Name, 8, FontStyle.Regular))
                End If
            Else
                If ReportFooterText <> "" Then
                    C1_Info = New RenderText(ReportFooterText, New System.Drawing.Font(CNCPS_Main.Settings.ProgramFont.Name, 6, FontStyle.Regular))
                End If
            End If
            If C1_Info IsNot Nothing Then C1_Info.Style.TextAlignHorz = AlignHorzEnum.Center
            '******************************************************************
            'Create the Header 
            '******************************************************************

            If ReportHeaderText <> "" Then
                ' A header row is created only when there is header text. The body's starting Y is
                ' 2 cm either way.
                PageHeader.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                PageHeader.Cells(0, 0).Text = ReportHeaderText
                PageHeader.Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
                PageHeader.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
                curY = 2
            Else
                curY = 2
            End If
            '******************************************************************
            'Define the PageLayout
            '******************************************************************
            PgLayout = New PageLayout

            PgLayout.PageSettings = New C1.C1Preview.C1PageSettings
            ' PageHeader has rows only if header text was written into it, so an empty header
            ' table is never set as the page header.
            If PageHeader.Rows.Count > 0 Then
                PgLayout.PageHeader = PageHeader
            End If
            If C1_Info IsNot Nothing Then PgLayout.PageFooter = C1_Info
            ' All four margins are 0.635 cm (a quarter inch), and curX starts at the left margin.
            PgLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Cm)
            PgLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Cm)
            PgLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Cm)
            PgLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Cm)

            curX = 0.635
            objDoc.PageLayout = PgLayout
            ' The zoom setting is a percentage; for example, 100 becomes a factor of 1.0.
            .PrintPreview.PreviewPane.ZoomFactor = CNCPS_Main.Settings.DefaultZoom / 100
            myForm.Text = CompFeed.Name & " Composite Report"

            '******************************************************************
            'Create the Title
            '******************************************************************
            RTable = New RenderTable
            RTable = ReportTitle(objDoc, CompFeed.Name & " Composite Report", -1)
            With objDoc
                .Body.Children.Add(RTable)
                ' The text lines are indented to 1.295 cm and step down 0.5 cm each. Starting from
                ' curY = 2, the farm line lands at 2.5, the date at 3.0, and the table, after a 1
                ' cm gap, at 4.5.
                curX = 1.295
                curY += 0.5
                Dim farmText As New RenderText
                farmText.Text = "Farm:  " & Farm.Name
                farmText.Style.Font = New Font(CNCPS_Main.Settings.ProgramFont.Name, 12)
                farmText.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
                farmText.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
                curY += 0.5
                .Body.Children.Add(farmText)


                Dim dte As New RenderText
                dte.Text = "Date:  " & Format(Now, "Long Date")
                dte.Style.Font = New Font(CNCPS_Main.Settings.ProgramFont.Name, 12)
                dte.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
                dte.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
                curY += 0.5
                .Body.Children.Add(dte)
                curY += 1
                Dim CompTable As New RenderTable
                CompTable = CompositeReportTable(objDoc, CompFeed)
                If CompTable IsNot Nothing Then
                    CompTable.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
                    CompTable.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
                    ' Rows 0 and 1 form the table's header, which this makes repeat at the top of each
                    ' page when the table breaks.
                    CompTable.RowGroups(0, 2).Header = TableHeaderEnum.Page
                    .Body.Children.Add(CompTable)
                End If
                ' Generate runs after every child has been added, so the preview lays out the
                ' finished body.
                .Generate()
            End With

        End With

        ' The window takes 85% of the main form's client width and 88% of its height.
        myForm.Size() = New Size(CNCPS_Main.MainForm.ClientSize.Width * 0.85, CNCPS_Main.MainForm.ClientSize.Height * 0.88)
        myForm.Show()


    End Sub
    ''' <summary>
    ''' Splits a composite into its ingredients for a batch of NewScale weight units. For each
    ''' ingredient it gives the dry-matter and as-fed amounts and each one's percentage of the
    ''' totals. Returns Nothing when the composite is Nothing or has no feeds.
    ''' </summary>
    Public Function CompositeReportTable(ByVal Doc As C1PrintDocument, ByVal CompFeed As clsComposite) As RenderTable
        Dim rTable As New RenderTable, Scale As Single, NewScale As Single, MFDM As New ArrayList, MFAF As New ArrayList
        Dim DM As Single, AF As Single, MFDML As New ArrayList, MFAFL As New ArrayList, i As Integer
        Dim FdName As String, IsMetric As Boolean, TdmPerc As Single, TafPerc As Single, TotalDM As Single, DMAmt As Single

        Scale = 0
        If IsNothing(CompFeed) Then Return Nothing
        If CompFeed.Feeds.Count = 0 Then Return Nothing

        IsMetric = Settings.Metric
        If IsMetric Then
            NewScale = 1000
        Else
            NewScale = 907.0295
        End If
        ' First pass: each feed's as-fed share of the batch, and its DM amount from the feed's own
        ' DM percentage. For example, AFper 25 in a metric batch gives 250, and at 40% DM that
        ' gives 100 DM.
        For i = 0 To CompFeed.Feeds.Count - 1
            If TypeOf CompFeed.Feeds(i) Is clsFeed Then
                DM = CType(CompFeed.Feeds(i), clsFeed).DM / 100
            ElseIf TypeOf CompFeed.Feeds(i) Is clsComposite Then
                DM = CType(CompFeed.Feeds(i), clsComposite).DM / 100
            End If
            FdName = CompFeed.FeedName(i)
            AF = CompFeed.AFper(i) / 100 * NewScale
            DMAmt = AF * DM
            MFDM.Add(DMAmt)
            MFAF.Add(AF)
            TotalDM = TotalDM + DMAmt
        Next
        ' Second pass, once TotalDM is known: DM is expressed as a percentage of total DM, and
        ' as-fed is converted back to a percentage of the batch, which is the same as AFper.
        For i = 0 To MFDM.Count - 1
            DM = CSng((MFDM.Item(i) / TotalDM) * 100)
            AF = CSng((MFAF.Item(i) / NewScale) * 100)
            MFDML.Add(DM)
            MFAFL.Add(AF)
            TdmPerc = TdmPerc + DM
            TafPerc = TafPerc + AF
        Next
        With rTable
            .Style.Font = New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = "Feed Name"
            If Settings.Metric Then
                .Cells(0, 1).Text = "kg (DM)"
                .Cells(0, 2).Text = "kg (AF)"
            Else
                .Cells(0, 1).Text = "lbs (DM)"
                .Cells(0, 2).Text = "lbs (AF)"
            End If
            .Cells(0, 3).Text = "%DM"
            .Cells(0, 4).Text = "%AF"

            ' The header spans two rows, so ingredient rows start at row 2. This matches the
            ' two-row header group that CreateCompositeReport repeats on each page.
            For i = 0 To 4
                .Cells(0, i).SpanRows = 2
            Next
            For i = 0 To CompFeed.Feeds.Count - 1
                .Cells(i + 2, 0).Text = CompFeed.FeedName(i)
                .Cells(i + 2, 1).Text = Format(DisplayWeight(CSng(MFDM(i))), "0.000")
                .Cells(i + 2, 2).Text = Format(DisplayWeight(CSng(MFAF(i))), "0.000")
                .Cells(i + 2, 3).Text = Format(MFDML(i), "0.000")
                .Cells(i + 2, 4).Text = Format(MFAFL(i), "0.000")
            Next

            ' The as-fed total prints NewScale itself. It equals the sum of the as-fed column only
            ' when the AFper values total 100.
            Dim FinRow As Integer = CompFeed.Feeds.Count + 2
            .Cells(FinRow, 0).Text = "Total"
            .Cells(FinRow, 1).Text = Format(DisplayWeight(TotalDM), "0.000")
            .Cells(FinRow, 2).Text = Format(DisplayWeight(NewScale), "0.000")
            .Cells(FinRow, 3).Text = Format(TdmPerc, "0.000")
            .Cells(FinRow, 4).Text = Format(TafPerc, "0.000")
            ' The Total row also spans two rows, so it ends the table.
            For i = 0 To 4
                .Cells(FinRow, i).SpanRows = 2
            Next

            ' The column widths add up to the 19 cm table width: 9.0 + 4 × 2.5.
            For Counter As Integer = 0 To 4
                If Counter = 0 Then
                    .Cols(0).Width = New C1.C1Preview.Unit(9.0, UnitTypeEnum.Cm)
                Else
                    .Cols(Counter).Width = New C1.C1Preview.Unit(2.5, UnitTypeEnum.Cm)
                End If
                .Cols(Counter).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(Counter).Style.TextAlignVert = AlignVertEnum.Center
            Next
            ' Every row is forced to 0.5 cm, so the table height is 0.5 cm times the number of
            ' rows present.
            Scale = 0
            For Counter As Integer = 0 To .Rows.Count - 1
                .Rows(Counter).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
                Scale = Scale + 0.5
            Next
            .Width = New C1.C1Preview.Unit(19, UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(Scale, UnitTypeEnum.Cm)
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        Return rTable
    End Function

End Module
