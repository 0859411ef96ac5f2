Imports CNCPS_Class_Library

''' <summary>
''' Gathers report options (weighted averages, constituent feeds, sort key, sort order, batch size),
''' then fills the print document owned by FeedsForm and shows it in FeedsForm's preview dialog.
''' Feed must be assigned before the user presses Create Report, because the button handler passes
''' it straight to Create_CA_Report.
''' </summary>
Public Class frmCompositeAnalysisReport
    ''' <summary>
    ''' Holds whatever was assigned through the Feed property. The setter expects either a clsFeed
    ''' or a clsComposite, and btnCreateReport_Click reads the value back.
    ''' </summary>
    Public _Feed
    ''' <summary>
    ''' Set by the Feed setter. Create_CA_Report then overwrites it for each constituent while
    ''' gathering feed data, so after a report has been built it holds the type of the last
    ''' constituent processed.
    ''' </summary>
    Dim IsComposite As Boolean 'objtype
    ''' <summary>
    ''' Mirrors chkWA, which the designer checks by default. Create_CA_Report adds the weighted
    ''' averages table to the report body only while this is True.
    ''' </summary>
    Dim selWA As Boolean = True
    ''' <summary>
    ''' Mirrors chkCF, which starts unchecked. It decides whether the constituent feeds table is
    ''' placed. The two CheckedChanged handlers keep at least one of selWA and selCF True.
    ''' </summary>
    Dim selCF As Boolean = False
    Dim sortBy As String = "Feed Name"
    Dim sortAsc As Boolean = True
    ''' <summary>
    ''' Batch size that each constituent's AFper percentage is applied to. SetUp seeds it with a
    ''' default that depends on the unit system, and Create_CA_Report reads it again from nudAFAmt
    ''' just before computing amounts.
    ''' </summary>
    Dim Design_AFamt As Single

    ''' <summary>
    ''' Setting this property records the object, works out whether it is a composite, and puts its
    ''' ID into the window title. A value of neither clsFeed nor clsComposite leaves IsComposite at
    ''' its previous value.
    ''' </summary>
    Public Property Feed() As Object
        Get
            Return _Feed
        End Get
        Set(ByVal value As Object)
            _Feed = value
            If TypeOf _Feed Is clsFeed Then
                IsComposite = False
            ElseIf TypeOf _Feed Is clsComposite Then
                IsComposite = True
            End If

            Dim eTitle As String
            eTitle = "Composite Analysis Report"
            If IsComposite = False Then
                ' For example, an ID of "MIX1" gives the title "Composite Analysis Report (MIX1)".
                ' The ID is read through whichever type IsComposite selected.
                eTitle = eTitle & " (" & CType(_Feed, clsFeed).ID & ")"
            Else
                eTitle = eTitle & " (" & CType(_Feed, clsComposite).ID & ")"
            End If
            Me.Text = eTitle
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must run before SetUp, because SetUp writes to the controls the designer
    ''' creates.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Center form on startform
        Dim CX As Integer = ((CNCPS_Main.MainForm.Size.Width) - (Me.Width)) / 2
        ' CX and CY are half the difference between MainForm's size and this form's size. A
        ' 1024x768 MainForm and a 534x390 form give (245, 189). The Double produced by "/" is
        ' rounded when it is converted to Integer.
        Dim CY As Integer = ((CNCPS_Main.MainForm.Size.Height) - (Me.Height)) / 2
        Me.Location = New Point(CX, CY)

        'Set form control defaults
        SetUp()

    End Sub

    ''' <summary>
    ''' Puts every option control back to its default. It is public, so it can be called again to
    ''' restore those defaults.
    ''' </summary>
    Public Sub SetUp()
        ' These selections do not last, because clearing the lists below resets SelectedIndex to
        ' -1. The assignments made after each rebuild are the ones that take effect.
        cboSortBy.SelectedIndex = 0
        cboOrder.SelectedIndex = 0

        'set metric label
        If CNCPS_Main.Settings.Metric = True Then
            ' The metric default is a 1000 kg batch and the imperial default is 2000 lbs. Both lie
            ' inside nudAFAmt's designer range of 1 to 100000, so assigning Value cannot go out of
            ' range.
            lblAFAmt.Text = "kg As-Fed"
            Design_AFamt = 1000
        Else
            lblAFAmt.Text = "lbs As-Fed"
            Design_AFamt = 2000
        End If
        nudAFAmt.Value = Design_AFamt
        ' The batch size only affects the constituent feeds table, so chkCF_CheckedChanged enables
        ' this box only while chkCF is checked.
        nudAFAmt.Enabled = False

        ' Both lists are rebuilt with the exact strings that Create_CA_Report compares against
        ' cboSortBy.Text and cboOrder.Text. If an item's text changes here, no Case matches, and
        ' the constituent rows keep the composite's own order.
        cboOrder.Items.Clear()
        cboOrder.Items.Add("Ascending")
        cboOrder.Items.Add("Descending")
        cboOrder.SelectedIndex = 0

        cboSortBy.Items.Clear()
        cboSortBy.Items.Add("Feed Name")
        cboSortBy.Items.Add("Dry Matter Amount")
        cboSortBy.Items.Add("As-Fed Amount")
        cboSortBy.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Unchecking Weighted Averages while Constituent Feeds is also unchecked re-checks chkCF. That
    ''' way every report contains at least one table.
    ''' </summary>
    Private Sub chkWA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWA.CheckedChanged
        'check if none are checked
        If chkWA.Checked = False Then
            selWA = False
            If chkCF.Checked = False Then
                ' Setting Checked raises chkCF_CheckedChanged, which also sets selCF and enables
                ' the sort and batch-size controls. The flag assignment on the next line repeats
                ' that work.
                chkCF.Checked = True
                selCF = True
            End If
        Else
            selWA = True
        End If
    End Sub

    ''' <summary>
    ''' Works like chkWA_CheckedChanged, with one addition: it enables cboSortBy, cboOrder and
    ''' nudAFAmt only while constituent feeds are selected, because those options only shape that
    ''' table.
    ''' </summary>
    Private Sub chkCF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCF.CheckedChanged
        'check if none are checked
        If chkCF.Checked = False Then
            selCF = False
            If chkWA.Checked = False Then
                ' Setting Checked raises chkWA_CheckedChanged, which sets selWA as well.
                chkWA.Checked = True
                selWA = True
            End If
            cboSortBy.Enabled = False
            cboOrder.Enabled = False
            nudAFAmt.Enabled = False
        Else
            selCF = True
            cboSortBy.Enabled = True
            cboOrder.Enabled = True
            nudAFAmt.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Feed is typed Object and is converted to clsComposite when passed. Create_CA_Report waits
    ''' inside the preview's ShowDialog, so this form closes only after the user closes the preview.
    ''' </summary>
    Private Sub btnCreateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateReport.Click
        Create_CA_Report(Feed)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns the composite's values into display strings, masking them when it is locked. It then
    ''' clears the shared document, builds the page header, fills the weighted averages table, and
    ''' computes each constituent's amounts for the chosen batch. After sorting those rows and
    ''' filling the constituent table, it places both tables, moving up or to a new page when
    ''' space runs out, and opens the preview.
    ''' </summary>
    Public Sub Create_CA_Report(ByVal Comp As clsComposite)

        Dim rptComp As clsComposite = Comp
        Dim rptCompID As String = rptComp.ID

        'Classify Columns
        Dim LeftColDef As New C1.C1Preview.RenderTable
        Dim RightColDef As New C1.C1Preview.RenderTable

        'Page feeds report
        Dim EmptyPage As New C1.C1Preview.RenderEmpty

        'define locations and scale variables
        Dim startX1 As Single = 2
        Dim startY As Single = 3
        Dim startX2 As Single = 11.34
        Dim footY As Single = 26.9

        ' When CompLocked returns True, most analysis strings become "PROTECTED" and the
        ' constituent list is replaced by a single "COMPOSITE LOCKED" row.
        Dim CheckComp As Boolean = CNCPS_Main.CompLocked(rptComp)

        'C1 Report Details
        Dim rptSource, rptSourceID As String
        Dim description, rptAnalyzed, productid, productsource, productdate, ingr33, analysisst, referencedm, solindicator, fat50, totaldigestiblenutrients, vitaminsum, organicacids, analysissp, sugaressential, glyceroldiglyceride, omegasixfattyacid, omegathreefattyacid, linoleicacid, palmiticacid, glyceridesc14to18, glyceridesc8to12 As String
        Dim rptName, rptBasePrice, rptCatType, rptCatIsLeg, rptCatRelISHue, rptDM, rptConc, rptForage, rptCP, rptNPN, rptSP, rptEE, rptADIP, rptNDIP, rptNFC, rptAcetic, rptPropionic, rptButyric, rptLactic, rptOtherOas, rptSugar, rptStarch, rptSolFiber, rptADF, rptNDF, rptpeNDF, rptLignin, rptAsh, rptADICP, rptNDICP, rptADLCP, rptCa, rptP, rptMg, rptK, rptS, rptNa, rptCl, rptFe, rptZn, rptCu, rptMn, rptSe, rptCo, rptI, rptVitA, rptVitD, rptVitE, rptMonensin, rptMet, rptLys, rptArg, rptThr, rptLeu, rptIle, rptVal, rptHis, rptPhe, rptTrp, rptTFA_EE, rptTFA_DM, rptGlycerol, rptPigment, rptC12_0, rptC14_0, rptC16_0, rptC16_1, rptC18_0, rptC18_1_Trans, rptC18_1_Cis, rptC18_2, rptC18_3, rptOtherLipid As String
        ' Every numeric value goes through Format with "0.00", so 12.3 prints as "12.30" and 0
        ' prints as "0.00".
        If CheckComp = False Then
            'UNLOCKED, ALL DATA AVAILABLE
            rptSource = Comp.Source
            rptSourceID = Comp.SourceID

            rptName = Comp.Name
            description = "N/A"
            rptAnalyzed = "N/A"
            rptBasePrice = Format(Comp.BasePrice, "0.00")
            rptCatType = "Composite"
            productid = "N/A"
            productsource = "N/A"
            productdate = "N/A"
            ingr33 = "N/A"
            analysisst = "N/A"
            rptDM = Format(Comp.DM, "0.00")
            rptConc = Format(Comp.Conc, "0.00")
            rptForage = Format(Comp.Forage, "0.00")
            rptCP = Format(Comp.CP, "0.00")
            rptSP = Format(Comp.SP, "0.00")
            rptEE = Format(Comp.EE, "0.00")
            referencedm = "N/A"
            solindicator = "N/A"
            fat50 = "N/A"
            rptNPN = Format(Comp.NPN, "0.00")
            rptADIP = Format(Comp.ADIP, "0.00")
            rptNDIP = Format(Comp.NDIP, "0.00")
            rptNFC = Format(Comp.NFC, "0.00")
            rptAcetic = Format(Comp.Acetic, "0.00")
            rptPropionic = Format(Comp.Propionic, "0.00")
            rptButyric = Format(Comp.Butyric, "0.00")
            rptLactic = Format(Comp.Lactic, "0.00")
            rptOtherOas = Format(Comp.OtherOas, "0.00")
            rptSugar = Format(Comp.Sugar, "0.00")
            rptStarch = Format(Comp.Starch, "0.00")
            rptSolFiber = Format(Comp.SolFiber, "0.00")
            rptADF = Format(Comp.ADF, "0.00")
            rptNDF = Format(Comp.NDF, "0.00")
            rptpeNDF = Format(Comp.peNDF, "0.00")
            rptLignin = Format(Comp.Lignin, "0.00")
            rptAsh = Format(Comp.Ash, "0.00")
            ' ADIP and NDIP are scaled by CP/100, so ADIP 10 with CP 20 prints "2.00". The ADLCP
            ' line applies the same CP/100 scaling to Lignin.
            rptADICP = Format(Comp.ADIP * (Comp.CP / 100), "0.00")
            rptNDICP = Format(Comp.NDIP * (Comp.CP / 100), "0.00")
            rptADLCP = Format(Comp.Lignin * (Comp.CP / 100), "0.00")
            rptCa = Format(Comp.Ca, "0.00")
            rptP = Format(Comp.P, "0.00")
            rptMg = Format(Comp.Mg, "0.00")
            rptK = Format(Comp.K, "0.00")
            rptS = Format(Comp.S, "0.00")
            rptNa = Format(Comp.Na, "0.00")
            rptCl = Format(Comp.Cl, "0.00")
            rptFe = Format(Comp.Fe, "0.00")
            rptZn = Format(Comp.Zn, "0.00")
            rptCu = Format(Comp.Cu, "0.00")
            rptMn = Format(Comp.Mn, "0.00")
            rptSe = Format(Comp.Se, "0.00")
            rptCo = Format(Comp.Co, "0.00")
            rptI = Format(Comp.I, "0.00")
            rptVitA = Format(Comp.VitA, "0.00")
            rptVitD = Format(Comp.VitD, "0.00")
            rptVitE = Format(Comp.VitE, "0.00")
            rptMonensin = Format(Comp.Monensin, "0.00")
            rptMet = Format(Comp.Met, "0.00")
            rptLys = Format(Comp.Lys, "0.00")
            rptArg = Format(Comp.Arg, "0.00")
            rptThr = Format(Comp.Thr, "0.00")
            rptLeu = Format(Comp.Leu, "0.00")
            rptIle = Format(Comp.Ile, "0.00")
            rptVal = Format(Comp.Val, "0.00")
            rptHis = Format(Comp.His, "0.00")
            rptPhe = Format(Comp.Phe, "0.00")
            rptTrp = Format(Comp.Trp, "0.00")
            rptTFA_EE = Format(Comp.TFA_EE, "0.00")
            rptTFA_DM = Format(Comp.TFA_DM, "0.00")
            rptGlycerol = Format(Comp.Glycerol, "0.00")
            rptPigment = Format(Comp.Pigment, "0.00")
            rptC12_0 = Format(Comp.C12_0, "0.00")
            rptC14_0 = Format(Comp.C14_0, "0.00")
            rptC16_0 = Format(Comp.C16_0, "0.00")
            rptC16_1 = Format(Comp.C16_1, "0.00")
            rptC18_0 = Format(Comp.C18_0, "0.00")
            rptC18_1_Trans = Format(Comp.C18_1_Trans, "0.00")
            rptC18_1_Cis = Format(Comp.C18_1_Cis, "0.00")
            rptC18_2 = Format(Comp.C18_2, "0.00")
            rptC18_3 = Format(Comp.C18_3, "0.00")
            rptOtherLipid = Format(Comp.OtherLipid, "0.00")

            vitaminsum = "N/A"
            organicacids = "N/A"
            analysissp = "N/A"
            sugaressential = "N/A"
            glyceroldiglyceride = "N/A"
            omegasixfattyacid = "N/A"
            omegathreefattyacid = "N/A"
            linoleicacid = "N/A"
            palmiticacid = "N/A"
            glyceridesc14to18 = "N/A"
            glyceridesc8to12 = "N/A"

        Else

            ' The locked branch keeps Name, BasePrice, DM, CP, NDF, EE and Ash as numbers and
            ' masks everything else. For a locked composite, the weighted averages table therefore
            ' shows figures only for DM, CP, aNDFom, Ether Extract and Ash.
            rptSource = Comp.Source
            rptSourceID = Comp.SourceID

            rptName = Comp.Name
            description = "N/A"
            rptAnalyzed = "N/A"
            rptBasePrice = Format(Comp.BasePrice, "0.00")
            rptCatType = "Composite"
            productid = "N/A"
            productsource = "N/A"
            productdate = "N/A"
            ingr33 = "N/A"
            analysisst = "N/A"
            rptDM = Format(Comp.DM, "0.00")
            rptConc = "PROTECTED"
            rptForage = "PROTECTED"
            rptCP = Format(Comp.CP, "0.00")
            rptSP = "PROTECTED"
            rptEE = Format(Comp.EE, "0.00")
            referencedm = "N/A"
            solindicator = "N/A"
            fat50 = "N/A"
            rptNPN = "PROTECTED"
            rptADIP = "PROTECTED"
            rptNDIP = "PROTECTED"
            rptNFC = "PROTECTED"
            rptAcetic = "PROTECTED"
            rptPropionic = "PROTECTED"
            rptButyric = "PROTECTED"
            rptLactic = "PROTECTED"
            rptOtherOas = "PROTECTED"
            rptSugar = "PROTECTED"
            rptStarch = "PROTECTED"
            rptSolFiber = "PROTECTED"
            rptADF = "PROTECTED"
            rptNDF = Format(Comp.NDF, "0.00")
            rptpeNDF = "PROTECTED"
            rptLignin = "PROTECTED"
            rptAsh = Format(Comp.Ash, "0.00")
            rptADICP = "PROTECTED"
            rptNDICP = "PROTECTED"
            rptADLCP = "PROTECTED"
            rptCa = "PROTECTED"
            rptP = "PROTECTED"
            rptMg = "PROTECTED"
            rptK = "PROTECTED"
            rptS = "PROTECTED"
            rptNa = "PROTECTED"
            rptCl = "PROTECTED"
            rptFe = "PROTECTED"
            rptZn = "PROTECTED"
            rptCu = "PROTECTED"
            rptMn = "PROTECTED"
            rptSe = "PROTECTED"
            rptCo = "PROTECTED"
            rptI = "PROTECTED"
            rptVitA = "PROTECTED"
            rptVitD = "PROTECTED"
            rptVitE = "PROTECTED"
            rptMonensin = "PROTECTED"
            rptMet = "PROTECTED"
            rptLys = "PROTECTED"
            rptArg = "PROTECTED"
            rptThr = "PROTECTED"
            rptLeu = "PROTECTED"
            rptIle = "PROTECTED"
            rptVal = "PROTECTED"
            rptHis = "PROTECTED"
            rptPhe = "PROTECTED"
            rptTrp = "PROTECTED"
            rptTFA_EE = "PROTECTED"
            rptTFA_DM = "PROTECTED"
            rptGlycerol = "PROTECTED"
            rptPigment = "PROTECTED"
            rptC12_0 = "PROTECTED"
            rptC14_0 = "PROTECTED"
            rptC16_0 = "PROTECTED"
            rptC16_1 = "PROTECTED"
            rptC18_0 = "PROTECTED"
            rptC18_1_Trans = "PROTECTED"
            rptC18_1_Cis = "PROTECTED"
            rptC18_2 = "PROTECTED"
            rptC18_3 = "PROTECTED"
            rptOtherLipid = "PROTECTED"

            vitaminsum = "PROTECTED"
            organicacids = "PROTECTED"
            analysissp = "PROTECTED"
            sugaressential = "PROTECTED"
            glyceroldiglyceride = "PROTECTED"
            omegasixfattyacid = "PROTECTED"
            omegathreefattyacid = "PROTECTED"
            linoleicacid = "PROTECTED"
            palmiticacid = "PROTECTED"
            glyceridesc14to18 = "PROTECTED"
            glyceridesc8to12 = "PROTECTED"
        End If

        'Set up object to hold information
        Dim ca_rpt As C1.C1Preview.C1PrintDocument = CNCPS_Main.FeedsForm.Doc

        'Redefine Report
        With ca_rpt
            ' This document belongs to FeedsForm and is reused from one report to the next. Clear
            ' removes the previous report's body before new content is added.
            .Clear()

            .Stacking = C1.C1Preview.StackingRulesEnum.BlockTopToBottom
            .PageLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
        End With

        'Page header table
        Dim ashead As New C1.C1Preview.RenderTable
        ' Row 0 holds the title across three columns. Row 1 shows the farm name on the left and
        ' the date on the right. When Farm.Name is empty, row 1 instead shows only the date,
        ' centred across all three columns.
        With ashead
            .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Cells(0, 0).SpanCols = 3
            .Cells(0, 0).Style.Font = New Font(.Style.Font.Name, .Style.Font.Size, FontStyle.Bold)
            .Cells(0, 0).Text = "Composite Analysis Report  " & "(" & rptCompID & ")"
            If CNCPS_Main.Farm.Name <> "" Then
                .Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                .Cells(1, 0).Style.Font = New Font(.Style.Font.Name, .Style.Font.Size, FontStyle.Bold)
                .Cells(1, 0).Text = CNCPS_Main.Farm.Name
                .Cells(1, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                .Cells(1, 2).Style.Font = New Font(.Style.Font.Name, .Style.Font.Size, FontStyle.Bold)
                ' The named "Short Date" format follows the current culture's short date pattern.
                .Cells(1, 2).Text = Format(Now, "Short Date")

            Else
                .Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cells(1, 0).SpanCols = 3
                .Cells(1, 0).Style.Font = New Font(.Style.Font.Name, .Style.Font.Size, FontStyle.Bold)
                .Cells(1, 0).Text = Format(Now, "Short Date")
            End If
            .Rows(0).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
            .Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
        End With

        ' Assigned as the layout's PageHeader, so it prints above the body on each page rather
        ' than being part of the body flow.
        ca_rpt.PageLayout.PageHeader = ashead

        ' All layout coordinates are in centimetres. LastX and LastY mark the next free position
        ' and are set again just before the tables are placed.
        Dim LastX, startX3, startX4, startX5 As Single
        Dim LastY, rowheight As Single
        LastX = 2 'X position
        LastY = 3.5 'Y position
        startX3 = 8.25
        startX4 = 5.75
        startX5 = 2.5
        rowheight = 0 'coordinate for the start row to add data from

        Dim rowcount As Integer = 0
        Dim deflist, colCount As Integer
        Dim lai, loi, aai As Integer

        'Weighted averages table
        deflist = 0
        ' This table has two label/value column pairs. Rows 0 to 11 of columns 0 and 1 hold DM
        ' through S, rows 0 to 11 of columns 3 and 4 hold Na through Vit-E, and column 2 is an
        ' empty spacer.
        LeftColDef.Cells(deflist, 0).Text = "DM (%)"
        LeftColDef.Cells(deflist, 1).Text = rptDM


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "CP (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptCP


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "aNDFom (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptNDF


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "Ether Extract (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptEE


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "Ash (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptAsh


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "SP (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptSP


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "Lignin (%NDF)"
        LeftColDef.Cells(deflist, 1).Text = rptLignin


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "Ca (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptCa


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "P (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptP


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "Mg (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptMg


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "K (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptK


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 0).Text = "S (%DM)"
        LeftColDef.Cells(deflist, 1).Text = rptS


        deflist = deflist + 1
        ' Resetting to 0 starts the second column pair back at the top row, so the increment just
        ' above is overwritten.
        deflist = 0

        LeftColDef.Cells(deflist, 3).Text = "Na (%DM)"
        LeftColDef.Cells(deflist, 4).Text = rptNa


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 3).Text = "Cl (%DM)"
        LeftColDef.Cells(deflist, 4).Text = rptCl


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 3).Text = "Fe (ppm)"
        LeftColDef.Cells(deflist, 4).Text = rptFe


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 3).Text = "Zn (ppm)"
        LeftColDef.Cells(deflist, 4).Text = rptZn


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 3).Text = "Cu (ppm)"
        LeftColDef.Cells(deflist, 4).Text = rptCu


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 3).Text = "Mn (ppm)"
        LeftColDef.Cells(deflist, 4).Text = rptMn


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 3).Text = "Se (ppm)"
        LeftColDef.Cells(deflist, 4).Text = rptSe


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 3).Text = "Co (ppm)"
        LeftColDef.Cells(deflist, 4).Text = rptCo


        deflist = deflist + 1
        LeftColDef.Cells(deflist, 3).Text = "I (ppm)"
        LeftColDef.Cells(deflist, 4).Text = rptI


        deflist = deflist + 1
        ' Vitamin labels follow Settings.Metric, as lblAFAmt does in SetUp. Only the label text
        ' changes; the value prints as stored.
        If CNCPS_Main.Settings.Metric = True Then
            LeftColDef.Cells(deflist, 3).Text = "Vit-A (KIU/kg)"
        Else
            LeftColDef.Cells(deflist, 3).Text = "Vit-A (KIU/lb)"
        End If
        LeftColDef.Cells(deflist, 4).Text = rptVitA


        deflist = deflist + 1
        If CNCPS_Main.Settings.Metric = True Then
            LeftColDef.Cells(deflist, 3).Text = "Vit-D (KIU/kg)"
        Else
            LeftColDef.Cells(deflist, 3).Text = "Vit-D (KIU/lb)"
        End If
        LeftColDef.Cells(deflist, 4).Text = rptVitD


        deflist = deflist + 1
        If CNCPS_Main.Settings.Metric = True Then
            LeftColDef.Cells(deflist, 3).Text = "Vit-E (IU/kg)"
        Else
            LeftColDef.Cells(deflist, 3).Text = "Vit-E (IU/lb)"
        End If
        LeftColDef.Cells(deflist, 4).Text = rptVitE

        deflist = deflist + 1

        'Format the weighted averages table
        With LeftColDef
            ' The column widths 4.5 + 4.0 + 0.5 + 4.5 + 4.0 add up to the 17.5 cm table width.
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
            .Width = New C1.C1Preview.Unit(17.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(0).Width = New C1.C1Preview.Unit(4.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(4.0, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(2).Width = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(3).Width = New C1.C1Preview.Unit(4.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(4).Width = New C1.C1Preview.Unit(4.0, C1.C1Preview.UnitTypeEnum.Cm)

            Dim sum As Single = 0
            ' Each of the 12 rows is 0.5 cm, so the table height becomes 6 cm. That height decides
            ' later whether the table still fits above footY.
            For lai = 0 To .Rows.Count - 1
                .Rows(lai).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                sum = sum + 0.5
            Next
            .Height = New C1.C1Preview.Unit(sum, C1.C1Preview.UnitTypeEnum.Cm)
        End With

        'CF title row
        Dim subFeed As clsFeed = Nothing
        Dim subComp As clsComposite = Nothing

        ' These running totals start at zero and are only filled for an unlocked composite. They
        ' feed the Total row.
        Dim totdm As Single = 0
        Dim totaf As Single = 0
        Dim TotalDMper As Single = 0
        Dim TotalAFper As Single = 0
        Dim af_amt, dm_amt As Single

        ' The five lists run in parallel, with one entry per constituent at the same index: ID, DM
        ' amount, AF amount, DM percent and AF percent. The sort swaps all five together so each
        ' row stays intact.
        Dim fidlist As New ArrayList
        Dim aflist As New ArrayList
        Dim dmlist As New ArrayList
        Dim fdmlist As New ArrayList
        Dim faflist As New ArrayList

        'get value from input box
        Design_AFamt = nudAFAmt.Value

        'Constituent feeds table header
        Dim lw As String
        ' Row 0 is the header, and data rows start at row 1. lw puts the unit into the amount
        ' headers, such as "kg (DM)" or "lbs (AF)".
        With RightColDef

            If CNCPS_Main.Settings.Metric = True Then lw = "kg " Else lw = "lbs "
            rowcount = 0
            .Cells(rowcount, 0).Text = "Feed ID"
            .Cells(rowcount, 1).Text = lw & "(DM)"
            .Cells(rowcount, 2).Text = lw & "(AF)"

            .Cells(rowcount, 3).Text = "DM (%)"
            .Cells(rowcount, 4).Text = "AF (%)"


        End With

        ' With zero constituents, the constituent table holds only its header and a message row,
        ' and the tables are then placed and previewed as usual.
        If Comp.Feeds.Count > 0 Then
            'Gather feed data for the composite
            If Not CheckComp Then
                For colCount = 0 To Comp.Feeds.Count - 1
                    ' A constituent can itself be a composite, and anything that is not a clsFeed
                    ' is treated as clsComposite. subFeed and subComp keep their values from
                    ' earlier iterations, and IsComposite picks the current one.
                    If TypeOf Comp.Feeds(colCount) Is clsFeed Then
                        subFeed = Comp.Feeds(colCount)
                        IsComposite = False
                    Else
                        subComp = Comp.Feeds(colCount)
                        IsComposite = True
                    End If
                    ' With AFper 25 and a batch of 1000, af_amt is 250. A constituent DM of 40
                    ' then gives dm_amt = 250 × 0.40 = 100. When the AF percentages sum to 100,
                    ' totaf equals the batch size.
                    af_amt = (Comp.AFper(colCount) / 100) * Design_AFamt 'AF Amount
                    totaf = totaf + af_amt
                    If IsComposite = False Then
                        dm_amt = af_amt * (subFeed.DM / 100) 'DM Amount
                    Else
                        dm_amt = af_amt * (subComp.DM / 100)
                    End If

                    totdm = totdm + dm_amt

                    ' The percentages are summed exactly as stored. Constituents at 60 and 40 AF
                    ' give an AF total of 100.00.
                    TotalDMper = TotalDMper + Comp.DMper(colCount) 'DM percent
                    TotalAFper = TotalAFper + Comp.AFper(colCount) 'AF percent

                    If IsComposite = False Then
                        fidlist.Add(subFeed.ID) 'feed id
                    Else
                        fidlist.Add(subComp.ID)
                    End If
                    dmlist.Add(dm_amt)
                    aflist.Add(af_amt)
                    fdmlist.Add(Comp.DMper(colCount))
                    faflist.Add(Comp.AFper(colCount))

                Next

                'SORT LISTS
                Dim i, j As Integer
                ' This is an exchange sort: for each position i, every later j is compared and
                ' swapped when out of order, so after pass i, position i holds the smallest or
                ' largest remaining entry. The entries are Objects, so the comparisons are late
                ' bound: IDs compare as strings and amounts compare as numbers.
                Dim tmp As Object
                For i = 0 To fidlist.Count - 1
                    For j = i + 1 To fidlist.Count - 1
                        ' cboSortBy.Text is read again on every comparison. Its value must equal
                        ' one of the item strings added in SetUp.
                        Select Case cboSortBy.Text
                            Case "Feed Name"
                                ' Any Order text other than "Ascending" produces a descending
                                ' sort. Feed IDs are compared according to the project's Option
                                ' Compare setting.
                                If cboOrder.Text = "Ascending" Then
                                    If fidlist(j) < fidlist(i) Then
                                        tmp = fidlist(i)
                                        fidlist(i) = fidlist(j)
                                        fidlist(j) = tmp
                                        tmp = dmlist(i)
                                        dmlist(i) = dmlist(j)
                                        dmlist(j) = tmp
                                        tmp = aflist(i)
                                        aflist(i) = aflist(j)
                                        aflist(j) = tmp
                                        tmp = fdmlist(i)
                                        fdmlist(i) = fdmlist(j)
                                        fdmlist(j) = tmp
                                        tmp = faflist(i)
                                        faflist(i) = faflist(j)
                                        faflist(j) = tmp
                                    End If
                                Else
                                    If fidlist(j) > fidlist(i) Then
                                        tmp = fidlist(i)
                                        fidlist(i) = fidlist(j)
                                        fidlist(j) = tmp
                                        tmp = dmlist(i)
                                        dmlist(i) = dmlist(j)
                                        dmlist(j) = tmp
                                        tmp = aflist(i)
                                        aflist(i) = aflist(j)
                                        aflist(j) = tmp
                                        tmp = fdmlist(i)
                                        fdmlist(i) = fdmlist(j)
                                        fdmlist(j) = tmp
                                        tmp = faflist(i)
                                        faflist(i) = faflist(j)
                                        faflist(j) = tmp
                                    End If
                                End If
                            ' DM amounts compare as numbers, so 25 comes before 100 in ascending
                            ' order, which a string comparison would reverse.
                            Case "Dry Matter Amount"
                                If cboOrder.Text = "Ascending" Then
                                    If dmlist(j) < dmlist(i) Then
                                        tmp = fidlist(i)
                                        fidlist(i) = fidlist(j)
                                        fidlist(j) = tmp
                                        tmp = dmlist(i)
                                        dmlist(i) = dmlist(j)
                                        dmlist(j) = tmp
                                        tmp = aflist(i)
                                        aflist(i) = aflist(j)
                                        aflist(j) = tmp
                                        tmp = fdmlist(i)
                                        fdmlist(i) = fdmlist(j)
                                        fdmlist(j) = tmp
                                        tmp = faflist(i)
                                        faflist(i) = faflist(j)
                                        faflist(j) = tmp
                                    End If
                                Else
                                    If dmlist(j) > dmlist(i) Then
                                        tmp = fidlist(i)
                                        fidlist(i) = fidlist(j)
                                        fidlist(j) = tmp
                                        tmp = dmlist(i)
                                        dmlist(i) = dmlist(j)
                                        dmlist(j) = tmp
                                        tmp = aflist(i)
                                        aflist(i) = aflist(j)
                                        aflist(j) = tmp
                                        tmp = fdmlist(i)
                                        fdmlist(i) = fdmlist(j)
                                        fdmlist(j) = tmp
                                        tmp = faflist(i)
                                        faflist(i) = faflist(j)
                                        faflist(j) = tmp
                                    End If
                                End If
                            ' The same numeric comparison applies to the AF amounts computed from
                            ' the batch size.
                            Case "As-Fed Amount"
                                If cboOrder.Text = "Ascending" Then
                                    If aflist(j) < aflist(i) Then
                                        tmp = fidlist(i)
                                        fidlist(i) = fidlist(j)
                                        fidlist(j) = tmp
                                        tmp = dmlist(i)
                                        dmlist(i) = dmlist(j)
                                        dmlist(j) = tmp
                                        tmp = aflist(i)
                                        aflist(i) = aflist(j)
                                        aflist(j) = tmp
                                        tmp = fdmlist(i)
                                        fdmlist(i) = fdmlist(j)
                                        fdmlist(j) = tmp
                                        tmp = faflist(i)
                                        faflist(i) = faflist(j)
                                        faflist(j) = tmp
                                    End If
                                Else
                                    If aflist(j) > aflist(i) Then
                                        tmp = fidlist(i)
                                        fidlist(i) = fidlist(j)
                                        fidlist(j) = tmp
                                        tmp = dmlist(i)
                                        dmlist(i) = dmlist(j)
                                        dmlist(j) = tmp
                                        tmp = aflist(i)
                                        aflist(i) = aflist(j)
                                        aflist(j) = tmp
                                        tmp = fdmlist(i)
                                        fdmlist(i) = fdmlist(j)
                                        fdmlist(j) = tmp
                                        tmp = faflist(i)
                                        faflist(i) = faflist(j)
                                        faflist(j) = tmp
                                    End If
                                End If
                        End Select
                    Next
                Next

                'Populate Table
                For aai = 0 To fidlist.Count - 1
                    ' Sorted entry k goes into table row k+1, below the header. Amounts print with
                    ' three decimals and percentages with two.
                    rowcount = rowcount + 1

                    With RightColDef
                        .Cells(rowcount, 0).Text = fidlist(aai)
                        .Cells(rowcount, 1).Text = Format(dmlist(aai), "0.000")
                        .Cells(rowcount, 2).Text = Format(aflist(aai), "0.000")
                        .Cells(rowcount, 3).Text = Format(fdmlist(aai), "0.00")
                        .Cells(rowcount, 4).Text = Format(faflist(aai), "0.00")
                    End With
                Next

                ' Skipping a row leaves a blank line before the totals. With 3 constituents, rows
                ' 1 to 3 hold data, row 4 stays empty and the totals go in row 5, giving 6 rows.
                rowcount = rowcount + 2 'space before total
                'Add Totals
                With RightColDef
                    .Cells(rowcount, 0).Text = "Total"
                    .Cells(rowcount, 1).Text = Format(totdm, "0.000")
                    .Cells(rowcount, 2).Text = Format(totaf, "0.000")
                    .Cells(rowcount, 3).Text = Format(TotalDMper, "0.00")
                    .Cells(rowcount, 4).Text = Format(TotalAFper, "0.00")
                End With
            Else
                With RightColDef
                    ' A locked composite gets only the header and this message in row 2, spanning
                    ' all five columns. Row 1 stays empty, so the table has 3 rows and is 1.5 cm
                    ' tall.
                    .Cells(2, 0).Text = "COMPOSITE LOCKED"
                    .Cells(2, 0).SpanCols = 5
                End With
            End If
        Else
            With RightColDef
                .Cells(2, 0).Text = "NO CONSTITUENT FEEDS"
                .Cells(2, 0).SpanCols = 5
            End With
        End If

        'Format the constituent feeds table
        With RightColDef
            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
            ' The widths 7.5 + 4 × 2.5 add up to the same 17.5 cm as the weighted averages table.
            .Width = New C1.C1Preview.Unit(17.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(0).Width = New C1.C1Preview.Unit(7.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(2).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(3).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(4).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)

            Dim sum As Single = 0
            ' Height is 0.5 cm per row, blank spacer row included, so 6 rows give 3 cm.
            For loi = 0 To .Rows.Count - 1
                .Rows(loi).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                sum = sum + 0.5
            Next
            .Height = New C1.C1Preview.Unit(sum, C1.C1Preview.UnitTypeEnum.Cm)
        End With

        'Add constituent feeds to the page/report
        LastX = startX1
        ' The first table starts 1 cm below startY. The constituent table is placed before the
        ' weighted averages, so it sits above them.
        LastY = startY + 1

        If selCF = True Then
            ' If the table's bottom would pass footY (26.9 cm), it moves back up to startY, and
            ' the next table then starts on a new page. The table itself stays at startX1
            ' because it is as wide as the page body. For example, 50
            ' constituents make 53 rows, or 26.5 cm; 4 + 26.5 = 30.5 exceeds 26.9, so the table
            ' goes to (2, 3).
            If LastY + RightColDef.Height.Value > footY Then
                If LastX = startX1 Then
                    LastX = startX2
                    LastY = startY
                Else
                    EmptyPage.BreakBefore = C1.C1Preview.BreakEnum.Page
                    ca_rpt.Body.Children.Add(EmptyPage)
                    LastX = startX1
                    LastY = startY
                End If
            End If
            RightColDef.X = New C1.C1Preview.Unit(startX1, C1.C1Preview.UnitTypeEnum.Cm)
            RightColDef.Y = New C1.C1Preview.Unit(LastY, C1.C1Preview.UnitTypeEnum.Cm)
            ca_rpt.Body.Children.Add(RightColDef)
            ' The next table starts 1 cm below this one. A 3 cm table at Y 4 puts the weighted
            ' averages at Y 8, with their bottom at 14.
            LastY = LastY + (RightColDef.Height.Value + 1)
        End If

        'Add Weighted avgs to the page/report
        If selWA = True Then
            ' The weighted averages table is as wide as the page body too, so when it would pass
            ' footY it goes to a new page. Its fixed 6 cm height only overflows when it follows a
            ' tall constituent table.
            If LastY + LeftColDef.Height.Value > footY Then
                EmptyPage.BreakBefore = C1.C1Preview.BreakEnum.Page
                ca_rpt.Body.Children.Add(EmptyPage)
                LastX = startX1
                LastY = startY
            End If
            LeftColDef.X = New C1.C1Preview.Unit(LastX, C1.C1Preview.UnitTypeEnum.Cm)
            LeftColDef.Y = New C1.C1Preview.Unit(LastY, C1.C1Preview.UnitTypeEnum.Cm)
            ca_rpt.Body.Children.Add(LeftColDef)
            LastY = LastY + (LeftColDef.Height.Value + 1)
        End If

        'display preview dialog
        With CNCPS_Main.FeedsForm
            ' The preview shows the same Doc that ca_rpt points to. It is sized to 85% of
            ' MainForm's client width and 90% of its height, so a 1200x800 client area gives
            ' 1020x720.
            .ppdFeedAnalysis.Document = CNCPS_Main.FeedsForm.Doc
            .ppdFeedAnalysis.StartPosition = FormStartPosition.CenterScreen
            .ppdFeedAnalysis.Size = New Size(0.85 * CNCPS_Main.MainForm.ClientSize.Width, 0.9 * CNCPS_Main.MainForm.ClientSize.Height)
            ' ShowDialog waits until the preview is closed, so the lines after it run only then.
            .ppdFeedAnalysis.ShowDialog()
            Try
                ca_rpt.Generate()
            Catch ex As Exception

            End Try
            ' This clears only the local variable. FeedsForm.Doc still holds the document and its
            ' content until the next report calls Clear.
            ca_rpt = Nothing
        End With

    End Sub

End Class
