Option Strict Off
Option Explicit On

Imports C1.C1Preview
Imports CNCPS_Class_Library

Partial Module ReportsCode
    ''' <summary>
    ''' Module-level horizontal cursor in centimetres. It is set when the page layout is built,
    ''' using the same 0.635 cm value as the left margin.
    ''' </summary>
    Private curX As Single
    ''' <summary>
    ''' Shared vertical cursor in centimetres. ReportTitle and Summary place their table at curY and
    ''' then move it down by the table height plus a 0.5 cm gap, so the next element stacks below
    ''' without overlapping.
    ''' </summary>
    Private curY As Single
    ''' <summary>
    ''' Builds the page layout (header, footer or disclaimer, margins, orientation), hands the
    ''' document to the report method matching ReportName, adds the group to the window title and
    ''' shows the form. A ReportName that matches no Case still shows a window with an empty
    ''' document.
    ''' </summary>
    Public Sub CreateReport(ByVal ReportName As String, Optional ByVal LocationNames As ArrayList = Nothing, Optional ByVal CattleNames As ArrayList = Nothing, Optional ByVal SelLocation As String = "", Optional ByVal SelCattle As String = "")
        Dim f As String
        Dim g As String
        Dim H As RenderImage
        Dim PageL As PageLayout
        Dim TopTable As RenderTable
        Dim r As Integer

        ' When no group is current, the loop picks one. It does not stop at the first match, so
        ' the last location with cattle wins. For example, with locations A (2 groups), B (none)
        ' and C (1 group), it ends on C and C's first cattle group.
        If OpCenter.curLocation = "" Or OpCenter.curCattle = "" Then
            'check to see if we have any cattle
            If CNCPS_Main.Farm.LocationNames.Count <= 0 Then
                Exit Sub
            Else
                For r = 0 To CNCPS_Main.Farm.LocationNames.Count - 1
                    If CNCPS_Main.Farm.Locations(CNCPS_Main.Farm.LocationNames(r)).CattleNames.Count > 0 Then
                        OpCenter.curLocation = CNCPS_Main.Farm.LocationNames(r)
                        OpCenter.curCattle = CNCPS_Main.Farm.Locations(CNCPS_Main.Farm.LocationNames(r)).CattleNames(0)
                    End If
                Next
                ' An empty curCattle ends the procedure here, which means no location had any
                ' cattle.
                If OpCenter.curCattle = "" Then Exit Sub
            End If
        End If

        ' The farm is evaluated before any report method reads values such as PredDMI from the
        ' cattle objects, so the printed numbers come from this evaluation.
        CNCPS_Main.Farm.Evaluate()
        CNCPS_Main.MainForm.SetStatusBar()
        ' Seven calls of IncrementProgress(10) follow, bringing the bar to 70 before EndProgress
        ' closes it.
        CNCPS_Main.MainForm.StartProgress("Generating Report")

        With CNCPS_Main.MainForm
            Dim Report As New frmReport

            Report.MdiParent = CNCPS_Main.MainForm
            Report.picLogo.Image = Nothing
            Dim Doc As C1PrintDocument = Report.Doc
            Report.Doc.Clear()
            .IncrementProgress(10)

            ' The header text comes from settings. The footer text is either the normal footer or
            ' the disclaimer, depending on UseDisclaimer.
            g = CNCPS_Main.Settings.ReportHeader
            If CNCPS_Main.Settings.UseDisclaimer = False Then
                f = CNCPS_Main.Settings.ReportFooter
            Else
                f = CNCPS_Main.Settings.Disclaimer
            End If
            .IncrementProgress(10)


            TopTable = New RenderTable
            H = New RenderImage
            H.Image = Report.picLogo.Image
            .IncrementProgress(10)

            Dim Footer As RenderText
            ' The normal footer prints at 8 pt and the disclaimer at 6 pt. An empty string gives
            ' no footer at all, so PageFooter is left unset below.
            If CNCPS_Main.Settings.UseDisclaimer = False Then
                If f = "" Then
                    Footer = Nothing
                Else
                    Footer = New RenderText(f, New Font(CNCPS_Main.Settings.ProgramFont.Name, 8, FontStyle.Regular))
                End If
            Else
                If f = "" Then
                    Footer = Nothing
                Else
                    Footer = New RenderText(f, New Font(CNCPS_Main.Settings.ProgramFont.Name, 6, FontStyle.Regular))
                End If
            End If
            If Not Footer Is Nothing Then Footer.Style.TextAlignHorz = AlignHorzEnum.Center

            ' Both branches set curY to 2, so the report body always starts 2 cm down whether or
            ' not there is a header.
            If g <> "" Then
                ' Reading Cells(0,0) creates the table's first row. That is why the Rows.Count
                ' check below is true only when header text was given.
                TopTable.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                TopTable.Cells(0, 0).Text = g
                TopTable.Height = New Unit(1, UnitTypeEnum.Cm)
                TopTable.Rows(0).Height = New Unit(1, UnitTypeEnum.Cm)
                curY = 2
            Else
                curY = 2
            End If
            .IncrementProgress(10)
            PageL = New PageLayout
            PageL.PageSettings = New C1.C1Preview.C1PageSettings
            If TopTable.Rows.Count > 0 Then
                PageL.PageHeader = TopTable
            End If
            If Not Footer Is Nothing Then PageL.PageFooter = Footer
            PageL.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)
            ' Only the batch report is landscape. ReportTitle reads this Landscape flag to choose
            ' its alignment and column widths.
            If ReportName = "Batch Report" Then
                PageL.PageSettings.Landscape = True
            Else
                PageL.PageSettings.Landscape = False
            End If
            ' The disclaimer gets a 1.27 cm bottom margin instead of 0.635 cm, leaving room for
            ' the longer footer text.
            If CNCPS_Main.Settings.UseDisclaimer = False Then
                PageL.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Cm)
            Else
                PageL.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Cm)
            End If
            PageL.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Cm)
            PageL.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Cm)

            curX = 0.635

            Doc.PageLayout = PageL
            .IncrementProgress(10)
            ' DefaultZoom is stored as a percentage. For example, 100 becomes a zoom factor of 1.0
            ' and 150 becomes 1.5.
            Report.PrintPreview.PreviewPane.ZoomFactor = CNCPS_Main.Settings.DefaultZoom / 100
            .IncrementProgress(10)

            'now create the report 

            Select Case ReportName
                ' Cases match exact strings. Most report methods receive the current location and
                ' cattle. The batch report uses the SelLocation and SelCattle arguments instead,
                ' and the excretion report gets only the document.
                Case "One Page Summary"
                    Report.Text = ("One Page Summary")
                    OnePageSummary(Doc, OpCenter.curLocation, OpCenter.curCattle)
                Case "Diet Summary"
                    Report.Text = ("Diet Summary")
                    DietSummary(Doc, OpCenter.curLocation, OpCenter.curCattle)
                Case "Amino Acid Report"
                    Report.Text = ("Amino Acid Report")
                    AminoAcidReport(Doc, OpCenter.curLocation, OpCenter.curCattle)
                Case "Min/Vit Report"
                    Report.Text = ("Min/Vit Report")
                    MinVitReport(Doc, OpCenter.curLocation, OpCenter.curCattle)
                Case "Fatty Acids Report"
                    Report.Text = ("Fatty Acids Report")
                    FattyAcidsReport(Doc, OpCenter.curLocation, OpCenter.curCattle)
                Case "Excretion Report"
                    Report.Text = ("Excretion Report")
                    ExcretionReport(Doc)
                Case "Group/Ration Comparison Report"
                    ' The comparison report is drawn only when both name lists were passed.
                    ' Otherwise the document stays empty and the title is not set here.
                    If Not IsNothing(LocationNames) And Not IsNothing(CattleNames) Then
                        Report.Text = ("Group/Ration Comparison Report")
                        GrpRationCompReport(Doc, LocationNames, CattleNames)
                    End If
                Case "Batch Report"
                    Report.Text = "Batch Report (" & SelLocation & ":" & SelCattle & ")"
                    BatchReport(Doc, SelLocation, SelCattle)
                Case "Advanced Rumen Values"
                    Report.Text = ("Advanced Rumen Values Report")
                    AdvRumenValuesReport(Doc, OpCenter.curLocation, OpCenter.curCattle)
            End Select
            .IncrementProgress(10)
            'change the title 
            Select Case ReportName
                ' These two reports get no suffix: the comparison covers several groups and the
                ' batch title already names its group. The others become, for example, "Diet
                ' Summary (Pen 1:Heifers)".
                Case "Group/Ration Comparison Report", "Batch Report"
                Case Else
                    With Report
                        .Text = .Text & " (" & OpCenter.curLocation & ":" & OpCenter.curCattle & ")"
                    End With
            End Select

            .EndProgress("")

            ' The window is sized relative to the main form's client area. For example, a 1000 ×
            ' 800 area gives an 850 × 704 report window.
            Report.Size = New System.Drawing.Size(.ClientSize.Width * 0.85, .ClientSize.Height * 0.88)
            Report.Show()
        End With
    End Sub
    ''' <summary>
    ''' Returns a one-row title table holding the report title and the program version label. The
    ''' function does not add the table to Doc, so the caller must. A Ypos of 0 or more resets the
    ''' shared cursor before placement.
    ''' </summary>
    Public Function ReportTitle(ByVal Doc As C1PrintDocument, ByVal TitleStr As String, Optional ByVal Ypos As Single = -1) As RenderTable
        Dim TopTable As RenderTable = New RenderTable
        If Ypos >= 0 Then curY = Ypos
        With TopTable
            .Cells(0, 0).Style.Font = New Font(CNCPS_Main.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 0).Text = TitleStr
            .Cells(0, 1).Style.Font = New Font(CNCPS_Main.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 1).Text = "CNCPS v. 6.5"
            ' In portrait both cells are centred and share the default width. In landscape the
            ' title sits left and the version right, across 10.5 inches split 8 + 2.5.
            If Doc.PageLayout.PageSettings.Landscape = False Then
                .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            Else
                .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Right
                .Width = New Unit(10.5, UnitTypeEnum.Inch)
                .Cols(0).Width = New Unit(8, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(2.5, UnitTypeEnum.Inch)
            End If

            .Height = New Unit(0.5, UnitTypeEnum.Cm)
            .Rows(0).Height = New Unit(0.5, UnitTypeEnum.Cm)
            .Y = New Unit(curY, UnitTypeEnum.Cm)
            ' Height was set in cm, so Value is 0.5 and the cursor advances 1 cm in total. For
            ' example, a title placed at curY 2 leaves curY at 3 for the next element.
            curY += .Height.Value + 0.5
        End With
        Return TopTable
    End Function
    'Upper Half of CreateReport Procedure
    Public Function Summary(ByVal Doc As C1PrintDocument, ByVal Location As String, ByVal Cattle As String, Optional ByVal Ypos As Single = -1) As RenderTable
        ' Builds the 8 pt, four-row, eight-column animal summary table as four label/value column
        ' pairs, places it at curY and advances the cursor. The caller adds the returned table to
        ' the document.
        Dim TempLabel As String
        Dim TempValue As String
        Dim t1desc As String
        Dim t1val As String
        Dim t2desc As String
        Dim t2val As String
        Dim Obj As clsCattle
        Dim UnitLabel As String
        Dim UnitValue As String
        Dim DMILabel As String
        Dim DMIValue As String
        Dim MELabel As String
        Dim MEValue As String
        Dim FatLabel As String
        Dim FatValue As String
        Dim DstInfo As String
        Dim DstValue As String
        Dim ProtLabel As String
        Dim ProtValue As String
        Dim MPLabel As String
        Dim MPValue As String
        Dim PredLabel As String
        Dim PredValue As String
        Dim InfoTable As RenderTable = New RenderTable


        ' Location and Cattle must name an existing location and a group within it, since Obj is
        ' used without further checks.
        Obj = CNCPS_Main.Farm.Locations(Location).Cattle((Cattle))

        InfoTable.Style.Font = New Font(CNCPS_Main.Settings.ProgramFont.Name, 8, FontStyle.Regular)

        If Ypos >= 0 Then curY = Ypos

        'clear out the extra description values
        MELabel = ""
        ' The ME and MP strings are filled only for growing types below. Clearing them first lets
        ' every other type print blanks.
        MPLabel = ""
        MEValue = ""
        MPValue = ""

        ' Dairy breeds show full body weight and a 1–5 condition score. All other breeds show SBW
        ' and a 1–9 score.
        If Obj.BreedType = "Dairy" Then
            t2desc = "BW:"
            ' The leading spaces offset each value from its right-aligned label. The weight unit
            ' is appended later, after the metric check.
            t2val = "   " & Format(ConversionFunctions.DisplayWeight(Obj.FBW), "0")
        Else
            t2desc = "SBW:"
            t2val = "   " & Format(ConversionFunctions.DisplayWeight(Obj.SBW), "0")
        End If

        If Obj.BreedType = "Dairy" Then
            t1desc = "BCS (1-5):"
            t1val = "   " & Format((Obj.BCS5), "0.00")
        Else
            t1desc = "BCS (1-9):"
            t1val = "   " & Format((Obj.BCS9), "0.00")
        End If

        TempLabel = "ADG:"
        TempValue = "   " & Format(ConversionFunctions.DisplayWeight(Obj.ADG), "0.000")

        ' InStr matches any type containing "Lactating", such as "Lactating Dairy Cow" or
        ' "Lactating Beef Cow". "Dry Cow" and "Dual Purpose" fall into the Else branch, so their
        ' DIM, milk, fat and protein cells print blank.
        If InStr(Obj.AnimalType, "Lactating") > 0 Then
            UnitLabel = "DIM:"
            UnitValue = "   " & CStr((Obj.DaysSinceCalving))
            DstInfo = "Milk:"
            DstValue = "   " & Format(ConversionFunctions.DisplayWeight(Obj.MilkProduction), "0.0")
            If CNCPS_Main.Settings.Metric = True Then
                DstValue &= " kg/day"
            Else
                DstValue &= " lbs/day"
            End If
            FatLabel = "Milk Fat:"
            FatValue = "   " & Format(Obj.MilkFat, "0.00") & "%"
            ProtLabel = "Milk Protein:"
            ProtValue = "   " & Format(Obj.MilkProtein, "0.00") & "%"
        Else
            UnitLabel = ""
            UnitValue = ""
            DstInfo = ""
            DstValue = ""
            FatLabel = ""
            FatValue = ""
            ProtLabel = ""
            ProtValue = ""
        End If

        ' Only these two growing types get ME- and MP-allowable gain. Other non-lactating types
        ' show blank rows 1 and 2 in columns 4 and 5.
        Select Case Obj.AnimalType
            Case "Growing/Finishing", "Replacement Heifer"
                MELabel = "ME Allow. Gain:"
                MEValue = "   " & Format(ConversionFunctions.DisplayWeight(Obj.ME_AllowableGain), "0.000")
                MPLabel = "MP Allow. Gain:"
                MPValue = "   " & Format(ConversionFunctions.DisplayWeight(Obj.MP_AllowableGain), "0.000")
                If CNCPS_Main.Settings.Metric = True Then
                    MEValue &= " kg/day"
                    MPValue &= " kg/day"
                Else
                    MEValue &= " lbs/day"
                    MPValue &= " lbs/day"
                End If
        End Select

        ' Units are added after formatting, so kg or lbs follows the rounded number. For example,
        ' "   545 kg" or "   1.200 lbs/day".
        If CNCPS_Main.Settings.Metric = True Then
            t2val &= " kg"
            TempValue &= " kg/day"
        Else
            t2val &= " lbs"
            TempValue &= " lbs/day"
        End If

        DMILabel = "Inputted DMI:"
        DMIValue = "   " & Format(ConversionFunctions.DisplayWeight(Obj.GIT.TotalDMFed), "0.00") & ConversionFunctions.kgORlbs()
        PredLabel = "Predicted DMI:"
        ' Lactating dairy cows show a range with the smaller prediction first. For example, NRC
        ' 22.1 and PredDMI 23.4 give "22.10 - 23.40". Other types show PredDMI alone.
        If Obj.AnimalType <> "Lactating Dairy Cow" Then
            PredValue = "   " & Format(ConversionFunctions.DisplayWeight(Obj.PredDMI), "0.00") & ConversionFunctions.kgORlbs()
        ElseIf Obj.PredDMI_NRC < Obj.PredDMI Then
            PredValue = "   " & Format(ConversionFunctions.DisplayWeight(Obj.PredDMI_NRC), "0.00") & " - " & Format(ConversionFunctions.DisplayWeight(Obj.PredDMI), "0.00") & ConversionFunctions.kgORlbs()
        Else
            PredValue = "   " & Format(ConversionFunctions.DisplayWeight(Obj.PredDMI), "0.00") & " - " & Format(ConversionFunctions.DisplayWeight(Obj.PredDMI_NRC), "0.00") & ConversionFunctions.kgORlbs()
        End If

        With InfoTable
            .Cells(0, 0).Text = "Farm:"
            .Cells(0, 1).Text = "  " & CNCPS_Main.Farm.Name
            .Cells(1, 0).Text = "Location:"
            .Cells(1, 1).Text = "  " & Location
            .Cells(2, 0).Text = "Cattle:"
            .Cells(2, 1).Text = "  " & Cattle
            .Cells(3, 0).Text = "Recipe:"
            ' A group with no recipe prints "None" rather than failing on Recipe.Name.
            If Not IsNothing(Obj.Recipe) Then
                .Cells(3, 1).Text = "  " & Obj.Recipe.Name
            Else
                .Cells(3, 1).Text = "  None"
            End If
            .Cells(0, 2).Text = t2desc
            .Cells(0, 3).Text = t2val
            .Cells(1, 2).Text = t1desc
            .Cells(1, 3).Text = t1val
            ' Lactation-related types keep ADG in column 2 of row 2 and put the lactation values
            ' in columns 4 and 5. Other types move ADG to the top of columns 4 and 5 and use the
            ' rows below for allowable gain.
            Select Case Obj.AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose", "Dry Cow"
                    .Cells(2, 2).Text = TempLabel
                    .Cells(2, 3).Text = TempValue
                    .Cells(0, 4).Text = UnitLabel
                    .Cells(0, 5).Text = UnitValue
                    .Cells(1, 4).Text = DstInfo
                    .Cells(1, 5).Text = DstValue
                    .Cells(2, 4).Text = FatLabel
                    .Cells(2, 5).Text = FatValue
                    .Cells(3, 4).Text = ProtLabel
                    .Cells(3, 5).Text = ProtValue
                Case Else
                    .Cells(2, 2).Text = ""
                    .Cells(2, 3).Text = ""
                    .Cells(0, 4).Text = TempLabel
                    .Cells(0, 5).Text = TempValue
                    .Cells(1, 4).Text = MELabel
                    .Cells(1, 5).Text = MEValue
                    .Cells(2, 4).Text = MPLabel
                    .Cells(2, 5).Text = MPValue
                    .Cells(3, 4).Text = ""
                    .Cells(3, 5).Text = ""
            End Select
            .Cells(0, 6).Text = DMILabel
            .Cells(0, 7).Text = DMIValue
            .Cells(1, 6).Text = PredLabel
            .Cells(1, 7).Text = PredValue
            ' Even columns are right-aligned labels and odd columns are left-aligned values, so
            ' each pair reads as "label: value" across the page.
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(3).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(4).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(5).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(6).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(7).Style.TextAlignHorz = AlignHorzEnum.Left

            ' The 2 cm height equals four rows of 0.5 cm. The 20 cm width equals the column widths
            ' set below: 1.5 + 4.25 + 2 + 2 + 3.25 + 1.75 + 2.75 + 2.5.
            .Height = New Unit(2, UnitTypeEnum.Cm)
            .Width = New Unit(20, UnitTypeEnum.Cm)

            Dim Cnt As Integer
            For Cnt = 0 To 3
                .Rows(Cnt).Height = New Unit(0.5, UnitTypeEnum.Cm)
            Next Cnt
            For Cnt = 0 To 7
                Select Case Cnt
                    Case 0
                        .Cols(Cnt).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    Case 1
                        .Cols(Cnt).Width = New Unit(4.25, UnitTypeEnum.Cm)
                    Case 2
                        .Cols(Cnt).Width = New Unit(2, UnitTypeEnum.Cm)
                    Case 3
                        .Cols(Cnt).Width = New Unit(2, UnitTypeEnum.Cm)
                    Case 4
                        .Cols(Cnt).Width = New Unit(3.25, UnitTypeEnum.Cm)
                    Case 5
                        .Cols(Cnt).Width = New Unit(1.75, UnitTypeEnum.Cm)
                    Case 6
                        .Cols(Cnt).Width = New Unit(2.75, UnitTypeEnum.Cm)
                    Case 7
                        .Cols(Cnt).Width = New Unit(2.5, UnitTypeEnum.Cm)
                End Select
            Next
            .Y = New Unit(curY, UnitTypeEnum.Cm)
            ' The cursor moves 2.5 cm: the 2 cm table plus a 0.5 cm gap. For example, a summary
            ' placed at curY 3 leaves the next element at 5.5.
            curY += .Height.Value + 0.5
        End With
        Return InfoTable
    End Function

End Module
