Imports C1.C1Preview
Imports System.Drawing.Printing
Imports C1.C1Pdf

Partial Module ReportsCode

#Region "User-Defined Dynamic Report."
    ' *****************************************************************
    '
    ' CreateMultiGroupReport
    '
    '
    ' *****************************************************************
    Public Sub CreateMultiGroupReport(ByVal ReportType As String, _
                                         ByVal ByGroup As Boolean, _
                                         ByVal ByLocation As Boolean, _
                                         ByVal ByFarm As Boolean, _
                                         ByVal Groups As ArrayList, _
                                         ByVal Locations As ArrayList, _
                                         ByVal TimeIncr As String, _
                                         ByVal FeedBasis As String, _
                                         ByVal PerKG_Basis As Boolean)
        Dim frm As New frmReport                               ' defines the report window
        frm.MdiParent = MainForm                                    ' parents the report window to the main window
        frm.picLogo.Image = Nothing                                 ' removes the logo image
        ' myDoc and frm.Doc are the same document object, so everything added through myDoc below
        ' ends up in the form's preview.
        Dim myDoc As C1PrintDocument = frm.Doc                      ' defines the report document
        frm.Doc.Clear()                                             ' clears the document
        Dim rptHead As String = Settings.ReportHeader               ' gets the report header
        Dim rptFoot As String = Settings.ReportFooter              ' gets the report footer
        Dim hdrTbl As New RenderTable()                             ' headings table
        Dim img As New C1.C1Preview.RenderImage               ' *** renders the image
        img.Image = frm.picLogo.Image                               ' sets the source as the logo image

        ' myFoot stays Nothing when the footer text is empty, which keeps the page footer unset
        ' further down. With the disclaimer option on, the footer is drawn at 6 points instead of
        ' 8.
        Dim myFoot As RenderText
        If Settings.UseDisclaimer = True Then
            If rptFoot <> "" Then
                myFoot = New RenderText(rptFoot, New Font(Settings.ProgramFont.Name, 6, FontStyle.Regular))
            End If
        Else
            If rptFoot <> "" Then
                myFoot = New RenderText(rptFoot, New Font(Settings.ProgramFont.Name, 8, FontStyle.Regular))
            End If
        End If
        If myFoot IsNot Nothing Then myFoot.Style.TextAlignHorz = AlignHorzEnum.Center  ' centers the footer
        ' A header becomes a single 1.5 cm high cell. Both branches set curY to 2, so the body
        ' starts at the same height whether or not a header is present.
        If rptHead <> "" Then                                       ' Organizes the text on the report 
            hdrTbl.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center   ' sets the alignment for the text 
            hdrTbl.Cells(0, 0).Text = rptHead                           ' sets the text 
            hdrTbl.Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)  ' sets the height
            hdrTbl.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)       ' sets the height of the row
            curY = 2
        Else
            curY = 2
        End If

        Dim lyout As New PageLayout()                               ' defines the report layout
        lyout.PageSettings = New C1.C1Preview.C1PageSettings
        ' The table gains a row only when the header branch wrote to cell 0,0. An empty header
        ' therefore leaves the layout without a page header.
        If hdrTbl.Rows.Count > 0 Then lyout.PageHeader = hdrTbl     ' adds the header to the layout
        If myFoot IsNot Nothing Then lyout.PageFooter = myFoot      ' adds the footer to the layout
        ' All four margins are 0.635 cm on a landscape page. The curX value set next matches the
        ' left margin.
        lyout.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        lyout.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        lyout.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        lyout.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        lyout.PageSettings.Landscape = True
        curX = 0.635
        myDoc.PageLayout = lyout                                    ' sets the layout for the report
        ' DefaultZoom is a percentage, so 100 becomes 1.0 and 75 becomes 0.75.
        frm.PrintPreview.PreviewPane.ZoomFactor = Settings.DefaultZoom / 100

        ' For any other ReportType, sect stays empty. The window caption and title are then blank,
        ' and neither section branch below runs, so the body holds only the title.
        Dim sect As String = "" 
        Select Case ReportType
            Case "Feed Requirements Report" : sect = "Feed Requirements Report"
            Case "Excretion Report" : sect = "Excretion Report"
        End Select
        frm.Text = sect
        Dim mainTbl As New RenderTable()                ' create main table
        ' The table returned by ReportTitle replaces the one created on the line above.
        mainTbl = ReportTitle(myDoc, sect, -1)                          'create titles

        myDoc.Body.Children.Add(mainTbl)
        ' The indent is the 0.635 margin plus 0.66, which gives 1.295. curY moves from 2 to 2.5,
        ' and every section table below is placed at these same offsets.
        curX = 1.295
        curY += 0.5

        Dim grpTbl As New RenderTable()             ' create group table
        Dim lblTbl As New RenderTable()             ' location table
        Dim farmTbl As New RenderTable()            ' farm table (has to code other options)
        Dim GrpExcTbl As New RenderTable()             ' create group table
        Dim LocExcTbl As New RenderTable()             ' location table
        Dim FarmExcTbl As New RenderTable()            ' farm table (has to code other options)

        ' Sections always appear in the order group, location, farm. A page break is added only
        ' when a later section follows. For example, with ByGroup and ByFarm set and ByLocation
        ' clear, the body holds the group table, the break text and then the farm table, with no
        ' trailing blank page.
        If ReportType = "Feed Requirements Report" Then
            If ByGroup Then
                grpTbl = GroupFeedReqsReportTable(myDoc, Groups, _
                                       TimeIncr, PerKG_Basis, FeedBasis)
                grpTbl.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
                grpTbl.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
                myDoc.Body.Children.Add(grpTbl)
                If ByLocation Or ByFarm Then
                    ' The empty text exists only to carry BreakAfter, so the next section begins
                    ' on a new page.
                    Dim tempTxt1 As New RenderText("")
                    tempTxt1.BreakAfter = BreakEnum.Page
                    myDoc.Body.Children.Add(tempTxt1)
                End If
            End If
            If ByLocation Then
                lblTbl = LocationFeedReqsReportTable(myDoc, Locations, _
                                       TimeIncr, PerKG_Basis, FeedBasis)
                lblTbl.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
                lblTbl.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
                myDoc.Body.Children.Add(lblTbl)
                If ByFarm Then
                    ' Between location and farm, the break is carried by an empty object with
                    ' BreakBefore instead. The result is the same: the farm table starts on a
                    ' fresh page.
                    Dim empLbl As RenderEmpty
                    empLbl = New RenderEmpty()
                    empLbl.BreakBefore = BreakEnum.Page
                    myDoc.Body.Children.Add(empLbl)
                End If
            End If
            If ByFarm = True Then
                ' The farm table takes no group or location list; it is built from the time
                ' increment and basis settings alone.
                farmTbl = FarmFeedReqsReportTable(myDoc, _
                                   TimeIncr, PerKG_Basis, FeedBasis)
                farmTbl.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
                farmTbl.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
                myDoc.Body.Children.Add(farmTbl)
            End If
        ElseIf ReportType = "Excretion Report" Then
            ' The excretion branch mirrors the feed branch, with the same page-break rules, but
            ' its table builders take no FeedBasis argument.
            If ByGroup Then
                GrpExcTbl = GroupExcretionReportTable(myDoc, Groups, TimeIncr, PerKG_Basis)
                GrpExcTbl.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
                GrpExcTbl.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
                myDoc.Body.Children.Add(GrpExcTbl)
                If ByLocation Or ByFarm Then
                    Dim tempTxt1 As New RenderText("")
                    tempTxt1.BreakAfter = BreakEnum.Page
                    myDoc.Body.Children.Add(tempTxt1)
                End If
            End If
            If ByLocation Then
                LocExcTbl = LocationExcretionReportTable(myDoc, Locations, TimeIncr, PerKG_Basis)
                LocExcTbl.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
                LocExcTbl.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
                myDoc.Body.Children.Add(LocExcTbl)
                If ByFarm Then
                    Dim empLbl As RenderEmpty
                    empLbl = New RenderEmpty()
                    empLbl.BreakBefore = BreakEnum.Page
                    myDoc.Body.Children.Add(empLbl)
                End If
            End If
            If ByFarm = True Then
                FarmExcTbl = FarmExcretionReportTable(myDoc, TimeIncr, PerKG_Basis)
                FarmExcTbl.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
                FarmExcTbl.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
                myDoc.Body.Children.Add(FarmExcTbl)
            End If

        End If

        ' Generate lays out the pages from the body content added above. Setting myDoc to Nothing
        ' only drops the local reference, because frm.Doc still holds the document that the
        ' preview shows.
        myDoc.Generate()                                                ' creates the report and shows it
        myDoc = Nothing
        ' The window is sized to 85% of the main window's client width and 88% of its height. A
        ' 1000 by 800 client area, for example, gives an 850 by 704 report window.
        frm.Size = New Drawing.Size(CInt(MainForm.ClientSize.Width * 0.85), CInt(MainForm.ClientSize.Height * 0.88))
        frm.Show()
    End Sub

#End Region

End Module
