#Region "Imports"
Imports CNCPS_Class_Library
#End Region 'Imports

''' <summary>
''' The form couples a set of group check boxes with one report builder. The caller assigns Feed,
''' the user ticks groups, and Create Report passes the feed to Create_FA_Report. That method turns
''' every value into text, fills one RenderTable per group, and places the ticked tables in two
''' columns across pages of the document owned by the feeds form. It then shows that document in the
''' feeds form's preview dialog. The sel* fields are the only link between the check boxes and the
''' builder, and they are read once, when the report is built.
''' </summary>
Public Class frmFeedAnalysisReport

#Region "Declarations"
    ''' <summary>
    ''' Public, so a caller can write it directly, but only the Feed property setter also updates
    ''' IsComposite and the window caption; assigning _Feed itself skips both.
    ''' </summary>
    Public _Feed As Object                                                      'The Feed (either Ingredient or Composite) for which the Analysis Report is to be performed.
    ''' <summary>
    ''' Written only by the Feed setter and read only there to choose the cast for the caption;
    ''' Create_FA_Report works out its own isComp from its argument and never reads this field.
    ''' </summary>
    Private IsComposite As Boolean                                              'Flag variable to indicate the type of feed (Composite or Individual Ingredient)

    ''' <summary>
    ''' The defaults here match the designer's Checked states: General Info, Basic Analysis and
    ''' Minerals &amp; Vitamins on, the rest off. The first report therefore matches what the boxes
    ''' show even if no box is ever clicked. chkGI is both checked and disabled in the designer, so
    ''' selGI stays True and the feed type and density table is placed in every report.
    ''' </summary>
    Private selGI As Boolean = True                                             'Property variable to indicate the selection of the General Information group
    Private selBA As Boolean = True                                             'Property variable to indicate the selection of the Basic Analysis group
    Private selMV As Boolean = True                                             'Property variable to indicate the selection of the Minerals and Vitamins group
    ''' <summary>
    ''' The additive, amino acid, fatty acid, rate, bioavailability and intestinal digestibility
    ''' groups start off, matching their unchecked boxes; each turns on only through its
    ''' CheckedChanged handler.
    ''' </summary>
    Private selAdditive As Boolean = False                                      'Property variable to indicate the selection of the Additive group
    Private selAA As Boolean = False                                            'Property variable to indicate the selection of the Amino Acids group
    Private selFA As Boolean = False                                            'Property variable to indicate the selection of the Fatty Acids group
    Private selRates As Boolean = False                                         'Property variable to indicate the selection of the Rates group
    Private selBio As Boolean = False                                           'Property variable to indicate the selection of the Bioavailabilities group
    ''' <summary>
    ''' Drives the last table placed in the report, so it is the one most likely to land on a new
    ''' page or in the right column.
    ''' </summary>
    Private selIDs As Boolean = False                                           'Property variable to indicate the selection of the Intestional Digestibilities group

#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed As Object because it holds either a clsFeed or a clsComposite. btnCreateReport_Click
    ''' reads this same value and passes it to Create_FA_Report, so it must be set before the user
    ''' clicks Create Report.
    ''' </summary>
    Public Property Feed() As Object                                                    'Property variable returning/setting the Feed
        Get
            Feed = _Feed
        End Get
        Set(ByVal Value As Object)
            _Feed = Value
            ' The type test only picks which cast builds the caption. Any other type leaves
            ' IsComposite at its earlier value (False on a new form), and the DirectCast below
            ' then throws InvalidCastException. Nothing fails both tests, is cast to a Nothing
            ' clsFeed, and reading its ID throws NullReferenceException.
            If TypeOf _Feed Is clsFeed Then
                IsComposite = False
            ElseIf TypeOf _Feed Is clsComposite Then
                IsComposite = True
            End If
            ' The caption is the fixed text plus the feed's ID in parentheses with one space
            ' before it; for an ID of ABC the window reads "Feed Analysis Report (ABC)".
            Dim FeedText As String = "Feed Analysis Report"
            If Not IsComposite Then
                FeedText = FeedText & " (" & DirectCast(_Feed, clsFeed).ID & ")"
            Else
                FeedText = FeedText & " (" & DirectCast(_Feed, clsComposite).ID & ")"
            End If
            ' Sets the window caption only; the printed page header builds its own title from
            ' FeedID inside Create_FA_Report, with two spaces before the parenthesis.
            Me.Text = FeedText
        End Set
    End Property

#End Region

#Region "New"
    ''' <summary>
    ''' Only creates the designer controls, whose Checked states also raise the CheckedChanged
    ''' handlers that set the sel* fields. Feed is not set here and must be assigned by the caller
    ''' before Create Report is clicked.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Events' Procedures"
    Private Sub btnCreateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateReport.Click
        ' Create_FA_Report ends by showing the preview with ShowDialog, which blocks. This line
        ' therefore returns only after the user has closed the preview, and the form closes after
        ' that.
        Create_FA_Report(Me.Feed)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching the feeds form's shared document, so whatever report that document
    ''' last held stays in it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds the report in three stages. First, every feed value is turned into display text.
    ''' Next, one two-column RenderTable per group is filled with labels and values. Finally, only
    ''' the selected tables are placed on CNCPS_Main.FeedsForm.Doc and shown. The parameter shadows
    ''' the Feed property, so any clsFeed or clsComposite can be passed, not only the one assigned
    ''' to the form.
    ''' </summary>
    Public Sub Create_FA_Report(ByVal Feed As Object)
        ' Every value is kept as text because a cell may show a number formatted to two decimals,
        ' "PROTECTED" for a locked feed, or "N_A" for a field the composite branches do not fill
        ' from the feed. Each of the four branches below assigns every one of these variables.
        Dim Source As String
        Dim SourceID As String

        Dim FeedName As String
        Dim LastUpdateDate As String
        Dim LastEditedBy As String
        Dim BasePrice As String
        Dim DM As String
        Dim FeedType As String
        Dim Purchased As String
        Dim OnFarm As String
        Dim Available As String
        Dim Density As String
        Dim CP As String
        Dim SP As String
        Dim EE As String
        Dim Conc As String
        Dim Forage As String
        Dim CHO_B3_kd As String
        Dim NPN As String
        Dim ADIP As String
        Dim NDIP As String
        Dim NFC As String
        Dim Acetic As String
        Dim Propionic As String
        Dim Butyric As String
        Dim Lactic As String
        Dim OtherOas As String
        Dim Sugar As String
        Dim Starch As String
        Dim SolFiber As String
        Dim ADF As String
        Dim NDF As String
        Dim peNDF As String
        Dim Lignin As String
        Dim Ash As String
        Dim ADIP_DM As String
        Dim NDIP_DM As String
        Dim Lignin_DM As String
        Dim CA As String
        Dim P As String
        Dim Mg As String
        Dim K As String
        Dim S As String
        Dim Na As String
        Dim Cl As String
        Dim Fe As String
        Dim Zn As String
        Dim Cu As String
        Dim Mn As String
        Dim Se As String
        Dim Co As String
        Dim I As String
        Dim VitA As String
        Dim VitD As String
        Dim VitE As String
        Dim Monensin As String
        Dim Met As String
        Dim Lys As String
        Dim Arg As String
        Dim Thr As String
        Dim Leu As String
        Dim Ile As String
        Dim Val As String
        Dim His As String
        Dim Phe As String
        Dim Trp As String
        Dim TFA_EE As String
        Dim TFA_DM As String
        Dim Glycerol As String
        Dim Pigment As String
        Dim C12_0 As String
        Dim C14_0 As String
        Dim C16_0 As String
        Dim C16_1 As String
        Dim C18_0 As String
        Dim C18_1_Trans As String
        Dim C18_1_Cis As String
        Dim C18_2 As String
        Dim C18_3 As String
        Dim OtherLipid As String
        Dim CHO_A1_kd As String
        Dim CHO_A2_kd As String
        Dim CHO_A3_kd As String
        Dim CHO_A4_kd As String
        Dim CHO_B1_kd As String
        Dim CHO_B2_kd As String
        Dim CHO_C_kd As String
        Dim Prot_A_kd As String
        Dim Prot_B1_kd As String
        Dim Prot_B2_kd As String
        Dim Prot_B3_kd As String
        Dim Prot_C_kd As String
        Dim Ca_BioAvail As String
        Dim P_BioAvail As String
        Dim Mg_BioAvail As String
        Dim K_BioAvail As String
        Dim S_BioAvail As String
        Dim Na_BioAvail As String
        Dim Cl_BioAvail As String
        Dim Fe_BioAvail As String
        Dim Zn_BioAvail As String
        Dim Cu_BioAvail As String
        Dim Mn_BioAvail As String
        Dim Se_BioAvail As String
        Dim Co_BioAvail As String
        Dim I_BioAvail As String
        Dim VitA_BioAvail As String
        Dim VitD_BioAvail As String
        Dim VitE_BioAvail As String
        Dim CHO_A1_ID As String
        Dim CHO_A2_ID As String
        Dim CHO_A3_ID As String
        Dim CHO_A4_ID As String
        Dim CHO_B1_ID As String
        Dim CHO_B2_ID As String
        Dim CHO_B3_ID As String
        Dim CHO_C_ID As String
        Dim Prot_A_ID As String
        Dim Prot_B1_ID As String
        Dim Prot_B2_ID As String
        Dim Prot_B3_ID As String
        Dim Prot_C_ID As String
        Dim Fat_ID As String
        Dim Ash_ID As String
        Dim C12_0_ID As String
        Dim C14_0_ID As String
        Dim C16_0_ID As String
        Dim C16_1_ID As String
        Dim C18_0_ID As String
        Dim C18_1_Trans_ID As String
        Dim C18_1_Cis_ID As String
        Dim C18_2_ID As String
        Dim C18_3_ID As String
        Dim OtherLipid_ID As String
        Dim LipolysisRate As String
        Dim AdjFactor As String

        ' Exactly one of these is filled, depending on the argument's type; the other stays
        ' Nothing and is never read, because isComp chooses the branch.
        Dim ingredientFeed As clsFeed = Nothing
        Dim compositeFeed As clsComposite = Nothing
        ' Used only in the printed page header title.
        Dim FeedID As String = ""
        Dim isComp As Boolean = False
        ' Read from whichever copy was built. Together with isComp it selects one of four
        ' branches: unlocked ingredient, unlocked composite, locked ingredient, locked composite.
        Dim FeedLocked As Boolean

        ' One RenderTable per report group. Every table is filled whether or not its group is
        ' selected, and only the selected ones are added to the document. ProductionRTable backs
        ' General Info and CompositionRTable backs Basic Analysis.
        Dim ProductionRTable As New C1.C1Preview.RenderTable
        Dim CompositionRTable As New C1.C1Preview.RenderTable

        ' GI1RTable holds minerals and vitamins and follows chkMV; BA2RTable holds the single
        ' additive row and follows chkAdditives. The remaining tables follow the check box their
        ' names suggest.
        Dim GI1RTable As New C1.C1Preview.RenderTable
        Dim BA2RTable As New C1.C1Preview.RenderTable
        Dim AARTable As New C1.C1Preview.RenderTable
        Dim FARTable As New C1.C1Preview.RenderTable
        Dim RatesRTable As New C1.C1Preview.RenderTable
        Dim BiosRTable As New C1.C1Preview.RenderTable
        Dim IDsRTable As New C1.C1Preview.RenderTable

        ' Label and value column widths in cm for every group table except ProductionRTable,
        ' which uses its own split.
        Dim colWidth1 As Single
        Dim colWidth2 As Single

        ' Layout origin in cm: the first table of each page goes at X = marginLeft and Y =
        ' marginTop, and each column starts again at marginTop.
        Dim marginLeft As Single = 2
        Dim marginTop As Single = 3

        ' Despite the names, cell1Height is used as the X of the right-hand column and cell2Height
        ' as the lowest Y a table may reach. Both are in cm.
        Dim cell1Height As Single = 11.34
        Dim cell2Height As Single = 26.9
        ' A single row cursor shared by every table. It must be reset to 0 before each table is
        ' filled, and it is reused as the loop counter when row heights are set.
        Dim iRow As Integer

        ' Running sum of 0.5 cm row heights, giving each table's height in cm.
        Dim RTop As Single

        ' col3Width is the full width of every group table. col1Width and col2Width serve, from
        ' the placement stage on, as the current X and Y position in cm.
        Dim col1Width As Single
        Dim col2Width As Single
        Dim col3Width As Single

        ' Nothing, or any type other than these two, matches neither test. isComp then stays False
        ' and ingredientFeed stays Nothing, so reading Locked below throws NullReferenceException.
        If TypeOf Feed Is clsFeed Then
            ' The report reads from a new clsFeed built from the passed object, not from the
            ' passed object itself.
            ingredientFeed = New clsFeed(DirectCast(Feed, clsFeed))
            isComp = False
            FeedID = ingredientFeed.ID
        ElseIf TypeOf Feed Is clsComposite Then
            ' Same for composites: the values come from a new clsComposite built from the passed
            ' one.
            compositeFeed = New clsComposite(DirectCast(Feed, clsComposite))
            isComp = True
            FeedID = compositeFeed.ID
        End If

        ' Locked decides whether most values are printed or replaced by "PROTECTED".
        If Not isComp Then
            FeedLocked = ingredientFeed.Locked
        Else
            FeedLocked = compositeFeed.Locked
        End If

        ' Unlocked feeds print every value. The ingredient branch formats all fields from the
        ' feed, while the composite branch puts "N_A" in the fields it does not read from the
        ' composite.
        If Not FeedLocked Then
            If Not isComp Then
                Source = ingredientFeed.Source
                SourceID = ingredientFeed.SourceID
                FeedName = ingredientFeed.Name
                ' "Short Date" is a named format, so the date follows the current culture's short
                ' date pattern rather than a fixed layout.
                LastUpdateDate = Format(ingredientFeed.LastUpdateDate, "Short Date")
                LastEditedBy = ingredientFeed.LastEditedBy
                ' The "0.00" pattern gives exactly two decimals with rounding: 12.346 becomes
                ' "12.35" and 5 becomes "5.00". Every measured value in the report uses this
                ' pattern.
                BasePrice = Format(ingredientFeed.BasePrice, "0.00")
                FeedType = ingredientFeed.FeedType
                ' CStr gives the value's plain text, without the two-decimal pattern used for the
                ' measured values.
                Purchased = CStr(ingredientFeed.Purchased)
                OnFarm = CStr(ingredientFeed.OnFarm)
                Available = CStr(ingredientFeed.Available)
                Density = Format(ingredientFeed.Density, "0.00")
                DM = Format(ingredientFeed.DM, "0.00")
                Conc = Format(ingredientFeed.Conc, "0.00")
                Forage = Format(ingredientFeed.Forage, "0.00")
                CP = Format(ingredientFeed.CP, "0.00")
                SP = Format(ingredientFeed.SP, "0.00")
                EE = Format(ingredientFeed.EE, "0.00")
                CHO_B3_kd = Format(ingredientFeed.CHO_B3_kd, "0.00")
                NPN = Format(ingredientFeed.NPN, "0.00")
                ADIP = Format(ingredientFeed.ADIP, "0.00")
                NDIP = Format(ingredientFeed.NDIP, "0.00")
                NFC = Format(ingredientFeed.NFC, "0.00")
                Acetic = Format(ingredientFeed.Acetic, "0.00")
                Propionic = Format(ingredientFeed.Propionic, "0.00")
                Butyric = Format(ingredientFeed.Butyric, "0.00")
                Lactic = Format(ingredientFeed.Lactic, "0.00")
                OtherOas = Format(ingredientFeed.OtherOas, "0.00")
                Sugar = Format(ingredientFeed.Sugar, "0.00")
                Starch = Format(ingredientFeed.Starch, "0.00")
                SolFiber = Format(ingredientFeed.SolFiber, "0.00")
                ADF = Format(ingredientFeed.ADF, "0.00")
                NDF = Format(ingredientFeed.NDF, "0.00")
                peNDF = Format(ingredientFeed.peNDF, "0.00")
                Lignin = Format(ingredientFeed.Lignin, "0.00")
                Ash = Format(ingredientFeed.Ash, "0.00")
                ADIP_DM = Format(ingredientFeed.ADIP_DM, "0.00")
                NDIP_DM = Format(ingredientFeed.NDIP_DM, "0.00")
                Lignin_DM = Format(ingredientFeed.Lignin_DM, "0.00")
                CA = Format(ingredientFeed.Ca, "0.00")
                P = Format(ingredientFeed.P, "0.00")
                Mg = Format(ingredientFeed.Mg, "0.00")
                K = Format(ingredientFeed.K, "0.00")
                S = Format(ingredientFeed.S, "0.00")
                Na = Format(ingredientFeed.Na, "0.00")
                Cl = Format(ingredientFeed.Cl, "0.00")
                Fe = Format(ingredientFeed.Fe, "0.00")
                Zn = Format(ingredientFeed.Zn, "0.00")
                Cu = Format(ingredientFeed.Cu, "0.00")
                Mn = Format(ingredientFeed.Mn, "0.00")
                Se = Format(ingredientFeed.Se, "0.00")
                Co = Format(ingredientFeed.Co, "0.00")
                I = Format(ingredientFeed.I, "0.00")
                ' The vitamins are passed through ConversionFunctions.DisplayPerWeight before
                ' formatting, and their row labels in GI1RTable switch between per-kg and per-lb
                ' with Settings.Metric.
                VitA = Format(ConversionFunctions.DisplayPerWeight(ingredientFeed.VitA), "0.00")
                VitD = Format(ConversionFunctions.DisplayPerWeight(ingredientFeed.VitD), "0.00")
                VitE = Format(ConversionFunctions.DisplayPerWeight(ingredientFeed.VitE), "0.00")
                Monensin = Format(ingredientFeed.Monensin, "0.00")
                Met = Format(ingredientFeed.Met, "0.00")
                Lys = Format(ingredientFeed.Lys, "0.00")
                Arg = Format(ingredientFeed.Arg, "0.00")
                Thr = Format(ingredientFeed.Thr, "0.00")
                Leu = Format(ingredientFeed.Leu, "0.00")
                Ile = Format(ingredientFeed.Ile, "0.00")
                Val = Format(ingredientFeed.Val, "0.00")
                His = Format(ingredientFeed.His, "0.00")
                Phe = Format(ingredientFeed.Phe, "0.00")
                Trp = Format(ingredientFeed.Trp, "0.00")
                TFA_EE = Format(ingredientFeed.TFA_EE, "0.00")
                TFA_DM = Format(ingredientFeed.TFA_DM, "0.00")
                Glycerol = Format(ingredientFeed.Glycerol, "0.00")
                Pigment = Format(ingredientFeed.Pigment, "0.00")
                C12_0 = Format(ingredientFeed.C12_0, "0.00")
                C14_0 = Format(ingredientFeed.C14_0, "0.00")
                C16_0 = Format(ingredientFeed.C16_0, "0.00")
                C16_1 = Format(ingredientFeed.C16_1, "0.00")
                C18_0 = Format(ingredientFeed.C18_0, "0.00")
                C18_1_Trans = Format(ingredientFeed.C18_1_Trans, "0.00")
                C18_1_Cis = Format(ingredientFeed.C18_1_Cis, "0.00")
                C18_2 = Format(ingredientFeed.C18_2, "0.00")
                C18_3 = Format(ingredientFeed.C18_3, "0.00")
                OtherLipid = Format(ingredientFeed.OtherLipid, "0.00")
                CHO_A1_kd = Format(ingredientFeed.CHO_A1_kd, "0.00")
                CHO_A2_kd = Format(ingredientFeed.CHO_A2_kd, "0.00")
                CHO_A3_kd = Format(ingredientFeed.CHO_A3_kd, "0.00")
                CHO_A4_kd = Format(ingredientFeed.CHO_A4_kd, "0.00")
                CHO_B1_kd = Format(ingredientFeed.CHO_B1_kd, "0.00")
                CHO_B2_kd = Format(ingredientFeed.CHO_B2_kd, "0.00")
                CHO_C_kd = Format(ingredientFeed.CHO_C_kd, "0.00")
                Prot_A_kd = Format(ingredientFeed.Prot_A_kd, "0.00")
                Prot_B1_kd = Format(ingredientFeed.Prot_B1_kd, "0.00")
                Prot_B2_kd = Format(ingredientFeed.Prot_B2_kd, "0.00")
                Prot_B3_kd = Format(ingredientFeed.Prot_B3_kd, "0.00")
                Prot_C_kd = Format(ingredientFeed.Prot_C_kd, "0.00")
                Ca_BioAvail = Format(ingredientFeed.Ca_BioAvail, "0.00")
                P_BioAvail = Format(ingredientFeed.P_BioAvail, "0.00")
                Mg_BioAvail = Format(ingredientFeed.Mg_BioAvail, "0.00")
                K_BioAvail = Format(ingredientFeed.K_BioAvail, "0.00")
                S_BioAvail = Format(ingredientFeed.S_BioAvail, "0.00")
                Na_BioAvail = Format(ingredientFeed.Na_BioAvail, "0.00")
                Cl_BioAvail = Format(ingredientFeed.Cl_BioAvail, "0.00")
                Fe_BioAvail = Format(ingredientFeed.Fe_BioAvail, "0.00")
                Zn_BioAvail = Format(ingredientFeed.Zn_BioAvail, "0.00")
                Cu_BioAvail = Format(ingredientFeed.Cu_BioAvail, "0.00")
                Mn_BioAvail = Format(ingredientFeed.Mn_BioAvail, "0.00")
                Se_BioAvail = Format(ingredientFeed.Se_BioAvail, "0.00")
                Co_BioAvail = Format(ingredientFeed.Co_BioAvail, "0.00")
                I_BioAvail = Format(ingredientFeed.I_BioAvail, "0.00")
                VitA_BioAvail = Format(ingredientFeed.VitA_BioAvail, "0.00")
                VitD_BioAvail = Format(ingredientFeed.VitD_BioAvail, "0.00")
                VitE_BioAvail = Format(ingredientFeed.VitE_BioAvail, "0.00")
                CHO_A1_ID = Format(ingredientFeed.CHO_A1_ID, "0.00")
                CHO_A2_ID = Format(ingredientFeed.CHO_A2_ID, "0.00")
                CHO_A3_ID = Format(ingredientFeed.CHO_A3_ID, "0.00")
                CHO_A4_ID = Format(ingredientFeed.CHO_A4_ID, "0.00")
                CHO_B1_ID = Format(ingredientFeed.CHO_B1_ID, "0.00")
                CHO_B2_ID = Format(ingredientFeed.CHO_B2_ID, "0.00")
                CHO_B3_ID = Format(ingredientFeed.CHO_B3_ID, "0.00")
                CHO_C_ID = Format(ingredientFeed.CHO_C_ID, "0.00")
                Prot_A_ID = Format(ingredientFeed.Prot_A_ID, "0.00")
                Prot_B1_ID = Format(ingredientFeed.Prot_B1_ID, "0.00")
                Prot_B2_ID = Format(ingredientFeed.Prot_B2_ID, "0.00")
                Prot_B3_ID = Format(ingredientFeed.Prot_B3_ID, "0.00")
                Prot_C_ID = Format(ingredientFeed.Prot_C_ID, "0.00")
                Fat_ID = Format(ingredientFeed.Fat_ID, "0.00")
                Ash_ID = Format(ingredientFeed.Ash_ID, "0.00")
                C12_0_ID = Format(ingredientFeed.C12_0_ID, "0.00")
                C14_0_ID = Format(ingredientFeed.C14_0_ID, "0.00")
                C16_0_ID = Format(ingredientFeed.C16_0_ID, "0.00")
                C16_1_ID = Format(ingredientFeed.C16_1_ID, "0.00")
                C18_0_ID = Format(ingredientFeed.C18_0_ID, "0.00")
                C18_1_Trans_ID = Format(ingredientFeed.C18_1_Trans_ID, "0.00")
                C18_1_Cis_ID = Format(ingredientFeed.C18_1_Cis_ID, "0.00")
                C18_2_ID = Format(ingredientFeed.C18_2_ID, "0.00")
                C18_3_ID = Format(ingredientFeed.C18_3_ID, "0.00")
                OtherLipid_ID = Format(ingredientFeed.OtherLipid_ID, "0.00")
                LipolysisRate = Format(ingredientFeed.LipolysisRate, "0.00")
                AdjFactor = Format(ingredientFeed.AdjFactor, "0.00")
            Else
                ' Unlocked composite: identity, price and all composition, mineral, vitamin, amino
                ' acid and fatty acid values come from the composite, while the fields below
                ' marked "N_A" are not read from it.
                Source = compositeFeed.Source
                SourceID = compositeFeed.SourceID
                FeedName = compositeFeed.Name
                ' The dates, editor, the three flags and density print "N_A" for every composite,
                ' locked or not, and FeedType is the fixed text "Composite" rather than a value
                ' from the feed.
                LastUpdateDate = "N_A"
                LastEditedBy = "N_A"
                BasePrice = Format(compositeFeed.BasePrice, "0.00")
                FeedType = "Composite"
                Purchased = "N_A"
                OnFarm = "N_A"
                Available = "N_A"
                Density = "N_A"
                DM = Format(compositeFeed.DM, "0.00")
                Conc = Format(compositeFeed.Conc, "0.00")
                Forage = Format(compositeFeed.Forage, "0.00")
                CP = Format(compositeFeed.CP, "0.00")
                SP = Format(compositeFeed.SP, "0.00")
                EE = Format(compositeFeed.EE, "0.00")
                ' With this "N_A", the CHO-B3 kd row of the Basic Analysis table shows "N_A" for
                ' composites, although the other Basic Analysis rows show numbers.
                CHO_B3_kd = "N_A"
                NPN = Format(compositeFeed.NPN, "0.00")
                ADIP = Format(compositeFeed.ADIP, "0.00")
                NDIP = Format(compositeFeed.NDIP, "0.00")
                NFC = Format(compositeFeed.NFC, "0.00")
                Acetic = Format(compositeFeed.Acetic, "0.00")
                Propionic = Format(compositeFeed.Propionic, "0.00")
                Butyric = Format(compositeFeed.Butyric, "0.00")
                Lactic = Format(compositeFeed.Lactic, "0.00")
                OtherOas = Format(compositeFeed.OtherOas, "0.00")
                Sugar = Format(compositeFeed.Sugar, "0.00")
                Starch = Format(compositeFeed.Starch, "0.00")
                SolFiber = Format(compositeFeed.SolFiber, "0.00")
                ADF = Format(compositeFeed.ADF, "0.00")
                NDF = Format(compositeFeed.NDF, "0.00")
                peNDF = Format(compositeFeed.peNDF, "0.00")
                Lignin = Format(compositeFeed.Lignin, "0.00")
                Ash = Format(compositeFeed.Ash, "0.00")
                ' For a composite the %DM forms are derived, not read. ADIP is in %CP, so
                ' multiplying by CP/100 gives %DM; for example, ADIP 10 with CP 18 gives 10 × 0.18
                ' = 1.8, printed "1.80". NDIP_DM follows the same rule.
                ADIP_DM = Format(compositeFeed.ADIP * (compositeFeed.CP / 100), "0.00")
                NDIP_DM = Format(compositeFeed.NDIP * (compositeFeed.CP / 100), "0.00")
                ' Lignin is in %NDF, so Lignin × NDF/100 gives %DM; Lignin 8 with NDF 40 gives
                ' 3.2, printed "3.20". A CP or NDF of zero makes the product zero, printed "0.00".
                Lignin_DM = Format(compositeFeed.Lignin * (compositeFeed.NDF / 100), "0.00")
                CA = Format(compositeFeed.Ca, "0.00")
                P = Format(compositeFeed.P, "0.00")
                Mg = Format(compositeFeed.Mg, "0.00")
                K = Format(compositeFeed.K, "0.00")
                S = Format(compositeFeed.S, "0.00")
                Na = Format(compositeFeed.Na, "0.00")
                Cl = Format(compositeFeed.Cl, "0.00")
                Fe = Format(compositeFeed.Fe, "0.00")
                Zn = Format(compositeFeed.Zn, "0.00")
                Cu = Format(compositeFeed.Cu, "0.00")
                Mn = Format(compositeFeed.Mn, "0.00")
                Se = Format(compositeFeed.Se, "0.00")
                Co = Format(compositeFeed.Co, "0.00")
                I = Format(compositeFeed.I, "0.00")
                VitA = Format(ConversionFunctions.DisplayPerWeight(compositeFeed.VitA), "0.00")
                VitD = Format(ConversionFunctions.DisplayPerWeight(compositeFeed.VitD), "0.00")
                VitE = Format(ConversionFunctions.DisplayPerWeight(compositeFeed.VitE), "0.00")
                Monensin = Format(compositeFeed.Monensin, "0.00")
                Met = Format(compositeFeed.Met, "0.00")
                Lys = Format(compositeFeed.Lys, "0.00")
                Arg = Format(compositeFeed.Arg, "0.00")
                Thr = Format(compositeFeed.Thr, "0.00")
                Leu = Format(compositeFeed.Leu, "0.00")
                Ile = Format(compositeFeed.Ile, "0.00")
                Val = Format(compositeFeed.Val, "0.00")
                His = Format(compositeFeed.His, "0.00")
                Phe = Format(compositeFeed.Phe, "0.00")
                Trp = Format(compositeFeed.Trp, "0.00")
                TFA_EE = Format(compositeFeed.TFA_EE, "0.00")
                TFA_DM = Format(compositeFeed.TFA_DM, "0.00")
                Glycerol = Format(compositeFeed.Glycerol, "0.00")
                Pigment = Format(compositeFeed.Pigment, "0.00")
                C12_0 = Format(compositeFeed.C12_0, "0.00")
                C14_0 = Format(compositeFeed.C14_0, "0.00")
                C16_0 = Format(compositeFeed.C16_0, "0.00")
                C16_1 = Format(compositeFeed.C16_1, "0.00")
                C18_0 = Format(compositeFeed.C18_0, "0.00")
                C18_1_Trans = Format(compositeFeed.C18_1_Trans, "0.00")
                C18_1_Cis = Format(compositeFeed.C18_1_Cis, "0.00")
                C18_2 = Format(compositeFeed.C18_2, "0.00")
                C18_3 = Format(compositeFeed.C18_3, "0.00")
                OtherLipid = Format(compositeFeed.OtherLipid, "0.00")
                ' Every kd rate, bioavailability, intestinal digestibility, lipolysis rate and
                ' adjustment factor is "N_A" for an unlocked composite. The Rates, Bioavailability
                ' and Intestinal Digestibility tables therefore print a full value column of "N_A"
                ' when selected.
                CHO_A1_kd = "N_A"
                CHO_A2_kd = "N_A"
                CHO_A3_kd = "N_A"
                CHO_A4_kd = "N_A"
                CHO_B1_kd = "N_A"
                CHO_B2_kd = "N_A"
                CHO_C_kd = "N_A"
                Prot_A_kd = "N_A"
                Prot_B1_kd = "N_A"
                Prot_B2_kd = "N_A"
                Prot_B3_kd = "N_A"
                Prot_C_kd = "N_A"
                Ca_BioAvail = "N_A"
                P_BioAvail = "N_A"
                Mg_BioAvail = "N_A"
                K_BioAvail = "N_A"
                S_BioAvail = "N_A"
                Na_BioAvail = "N_A"
                Cl_BioAvail = "N_A"
                Fe_BioAvail = "N_A"
                Zn_BioAvail = "N_A"
                Cu_BioAvail = "N_A"
                Mn_BioAvail = "N_A"
                Se_BioAvail = "N_A"
                Co_BioAvail = "N_A"
                I_BioAvail = "N_A"
                VitA_BioAvail = "N_A"
                VitD_BioAvail = "N_A"
                VitE_BioAvail = "N_A"
                CHO_A1_ID = "N_A"
                CHO_A2_ID = "N_A"
                CHO_A3_ID = "N_A"
                CHO_A4_ID = "N_A"
                CHO_B1_ID = "N_A"
                CHO_B2_ID = "N_A"
                CHO_B3_ID = "N_A"
                CHO_C_ID = "N_A"
                Prot_A_ID = "N_A"
                Prot_B1_ID = "N_A"
                Prot_B2_ID = "N_A"
                Prot_B3_ID = "N_A"
                Prot_C_ID = "N_A"
                Fat_ID = "N_A"
                Ash_ID = "N_A"
                C12_0_ID = "N_A"
                C14_0_ID = "N_A"
                C16_0_ID = "N_A"
                C16_1_ID = "N_A"
                C18_0_ID = "N_A"
                C18_1_Trans_ID = "N_A"
                C18_1_Cis_ID = "N_A"
                C18_2_ID = "N_A"
                C18_3_ID = "N_A"
                OtherLipid_ID = "N_A"
                LipolysisRate = "N_A"
                AdjFactor = "N_A"
            End If
        ElseIf Not isComp Then
            ' Locked ingredient: the identity fields plus DM, CP, EE, NDF and Ash are still
            ' printed from the feed, and every other value becomes "PROTECTED".
            Source = ingredientFeed.Source
            SourceID = ingredientFeed.SourceID
            FeedName = ingredientFeed.Name
            LastUpdateDate = Format(ingredientFeed.LastUpdateDate, "Short Date")
            LastEditedBy = ingredientFeed.LastEditedBy
            BasePrice = Format(ingredientFeed.BasePrice, "0.00")
            FeedType = ingredientFeed.FeedType
            Purchased = CStr(ingredientFeed.Purchased)
            OnFarm = CStr(ingredientFeed.OnFarm)
            Available = CStr(ingredientFeed.Available)
            Density = Format(ingredientFeed.Density, "0.00")
            DM = Format(ingredientFeed.DM, "0.00")
            ' Conc and Forage are hidden here even though DM, CP and EE around them are shown;
            ' only the five values named above reach the report for a locked feed.
            Conc = "PROTECTED"
            Forage = "PROTECTED"
            CP = Format(ingredientFeed.CP, "0.00")
            SP = "PROTECTED"
            EE = Format(ingredientFeed.EE, "0.00")
            CHO_B3_kd = "PROTECTED"
            NPN = "PROTECTED"
            ADIP = "PROTECTED"
            NDIP = "PROTECTED"
            NFC = "PROTECTED"
            Acetic = "PROTECTED"
            Propionic = "PROTECTED"
            Butyric = "PROTECTED"
            Lactic = "PROTECTED"
            OtherOas = "PROTECTED"
            Sugar = "PROTECTED"
            Starch = "PROTECTED"
            SolFiber = "PROTECTED"
            ADF = "PROTECTED"
            ' NDF and Ash are the last two numbers shown for a locked feed; the %DM forms derived
            ' from them stay "PROTECTED".
            NDF = Format(ingredientFeed.NDF, "0.00")
            peNDF = "PROTECTED"
            Lignin = "PROTECTED"
            Ash = Format(ingredientFeed.Ash, "0.00")
            ADIP_DM = "PROTECTED"
            NDIP_DM = "PROTECTED"
            Lignin_DM = "PROTECTED"
            CA = "PROTECTED"
            P = "PROTECTED"
            Mg = "PROTECTED"
            K = "PROTECTED"
            S = "PROTECTED"
            Na = "PROTECTED"
            Cl = "PROTECTED"
            Fe = "PROTECTED"
            Zn = "PROTECTED"
            Cu = "PROTECTED"
            Mn = "PROTECTED"
            Se = "PROTECTED"
            Co = "PROTECTED"
            I = "PROTECTED"
            VitA = "PROTECTED"
            VitD = "PROTECTED"
            VitE = "PROTECTED"
            Monensin = "PROTECTED"
            Met = "PROTECTED"
            Lys = "PROTECTED"
            Arg = "PROTECTED"
            Thr = "PROTECTED"
            Leu = "PROTECTED"
            Ile = "PROTECTED"
            Val = "PROTECTED"
            His = "PROTECTED"
            Phe = "PROTECTED"
            Trp = "PROTECTED"
            TFA_EE = "PROTECTED"
            TFA_DM = "PROTECTED"
            Glycerol = "PROTECTED"
            Pigment = "PROTECTED"
            C12_0 = "PROTECTED"
            C14_0 = "PROTECTED"
            C16_0 = "PROTECTED"
            C16_1 = "PROTECTED"
            C18_0 = "PROTECTED"
            C18_1_Trans = "PROTECTED"
            C18_1_Cis = "PROTECTED"
            C18_2 = "PROTECTED"
            C18_3 = "PROTECTED"
            OtherLipid = "PROTECTED"
            CHO_A1_kd = "PROTECTED"
            CHO_A2_kd = "PROTECTED"
            CHO_A3_kd = "PROTECTED"
            CHO_A4_kd = "PROTECTED"
            CHO_B1_kd = "PROTECTED"
            CHO_B2_kd = "PROTECTED"
            CHO_C_kd = "PROTECTED"
            Prot_A_kd = "PROTECTED"
            Prot_B1_kd = "PROTECTED"
            Prot_B2_kd = "PROTECTED"
            Prot_B3_kd = "PROTECTED"
            Prot_C_kd = "PROTECTED"
            Ca_BioAvail = "PROTECTED"
            P_BioAvail = "PROTECTED"
            Mg_BioAvail = "PROTECTED"
            K_BioAvail = "PROTECTED"
            S_BioAvail = "PROTECTED"
            Na_BioAvail = "PROTECTED"
            Cl_BioAvail = "PROTECTED"
            Fe_BioAvail = "PROTECTED"
            Zn_BioAvail = "PROTECTED"
            Cu_BioAvail = "PROTECTED"
            Mn_BioAvail = "PROTECTED"
            Se_BioAvail = "PROTECTED"
            Co_BioAvail = "PROTECTED"
            I_BioAvail = "PROTECTED"
            VitA_BioAvail = "PROTECTED"
            VitD_BioAvail = "PROTECTED"
            VitE_BioAvail = "PROTECTED"
            CHO_A1_ID = "PROTECTED"
            CHO_A2_ID = "PROTECTED"
            CHO_A3_ID = "PROTECTED"
            CHO_A4_ID = "PROTECTED"
            CHO_B1_ID = "PROTECTED"
            CHO_B2_ID = "PROTECTED"
            CHO_B3_ID = "PROTECTED"
            CHO_C_ID = "PROTECTED"
            Prot_A_ID = "PROTECTED"
            Prot_B1_ID = "PROTECTED"
            Prot_B2_ID = "PROTECTED"
            Prot_B3_ID = "PROTECTED"
            Prot_C_ID = "PROTECTED"
            Fat_ID = "PROTECTED"
            Ash_ID = "PROTECTED"
            C12_0_ID = "PROTECTED"
            C14_0_ID = "PROTECTED"
            C16_0_ID = "PROTECTED"
            C16_1_ID = "PROTECTED"
            C18_0_ID = "PROTECTED"
            C18_1_Trans_ID = "PROTECTED"
            C18_1_Cis_ID = "PROTECTED"
            C18_2_ID = "PROTECTED"
            C18_3_ID = "PROTECTED"
            OtherLipid_ID = "PROTECTED"
            LipolysisRate = "PROTECTED"
            AdjFactor = "PROTECTED"
        Else
            ' Locked composite combines both rules. The same five values as a locked ingredient
            ' are printed. The dates, editor, flags and density stay "N_A", and FeedType stays
            ' "Composite". Everything else is "PROTECTED", including the rates, bioavailabilities
            ' and digestibilities that an unlocked composite shows as "N_A".
            Source = compositeFeed.Source
            SourceID = compositeFeed.SourceID
            FeedName = compositeFeed.Name
            LastUpdateDate = "N_A"
            LastEditedBy = "N_A"
            BasePrice = Format(compositeFeed.BasePrice, "0.00")
            FeedType = "Composite"
            Purchased = "N_A"
            OnFarm = "N_A"
            Available = "N_A"
            Density = "N_A"
            DM = Format(compositeFeed.DM, "0.00")
            Conc = "PROTECTED"
            Forage = "PROTECTED"
            CP = Format(compositeFeed.CP, "0.00")
            SP = "PROTECTED"
            EE = Format(compositeFeed.EE, "0.00")
            CHO_B3_kd = "PROTECTED"
            NPN = "PROTECTED"
            ADIP = "PROTECTED"
            NDIP = "PROTECTED"
            NFC = "PROTECTED"
            Acetic = "PROTECTED"
            Propionic = "PROTECTED"
            Butyric = "PROTECTED"
            Lactic = "PROTECTED"
            OtherOas = "PROTECTED"
            Sugar = "PROTECTED"
            Starch = "PROTECTED"
            SolFiber = "PROTECTED"
            ADF = "PROTECTED"
            NDF = Format(compositeFeed.NDF, "0.00")
            peNDF = "PROTECTED"
            Lignin = "PROTECTED"
            Ash = Format(compositeFeed.Ash, "0.00")
            ADIP_DM = "PROTECTED"
            NDIP_DM = "PROTECTED"
            Lignin_DM = "PROTECTED"
            CA = "PROTECTED"
            P = "PROTECTED"
            Mg = "PROTECTED"
            K = "PROTECTED"
            S = "PROTECTED"
            Na = "PROTECTED"
            Cl = "PROTECTED"
            Fe = "PROTECTED"
            Zn = "PROTECTED"
            Cu = "PROTECTED"
            Mn = "PROTECTED"
            Se = "PROTECTED"
            Co = "PROTECTED"
            I = "PROTECTED"
            VitA = "PROTECTED"
            VitD = "PROTECTED"
            VitE = "PROTECTED"
            Monensin = "PROTECTED"
            Met = "PROTECTED"
            Lys = "PROTECTED"
            Arg = "PROTECTED"
            Thr = "PROTECTED"
            Leu = "PROTECTED"
            Ile = "PROTECTED"
            Val = "PROTECTED"
            His = "PROTECTED"
            Phe = "PROTECTED"
            Trp = "PROTECTED"
            TFA_EE = "PROTECTED"
            TFA_DM = "PROTECTED"
            Glycerol = "PROTECTED"
            Pigment = "PROTECTED"
            C12_0 = "PROTECTED"
            C14_0 = "PROTECTED"
            C16_0 = "PROTECTED"
            C16_1 = "PROTECTED"
            C18_0 = "PROTECTED"
            C18_1_Trans = "PROTECTED"
            C18_1_Cis = "PROTECTED"
            C18_2 = "PROTECTED"
            C18_3 = "PROTECTED"
            OtherLipid = "PROTECTED"
            CHO_A1_kd = "PROTECTED"
            CHO_A2_kd = "PROTECTED"
            CHO_A3_kd = "PROTECTED"
            CHO_A4_kd = "PROTECTED"
            CHO_B1_kd = "PROTECTED"
            CHO_B2_kd = "PROTECTED"
            CHO_C_kd = "PROTECTED"
            Prot_A_kd = "PROTECTED"
            Prot_B1_kd = "PROTECTED"
            Prot_B2_kd = "PROTECTED"
            Prot_B3_kd = "PROTECTED"
            Prot_C_kd = "PROTECTED"
            Ca_BioAvail = "PROTECTED"
            P_BioAvail = "PROTECTED"
            Mg_BioAvail = "PROTECTED"
            K_BioAvail = "PROTECTED"
            S_BioAvail = "PROTECTED"
            Na_BioAvail = "PROTECTED"
            Cl_BioAvail = "PROTECTED"
            Fe_BioAvail = "PROTECTED"
            Zn_BioAvail = "PROTECTED"
            Cu_BioAvail = "PROTECTED"
            Mn_BioAvail = "PROTECTED"
            Se_BioAvail = "PROTECTED"
            Co_BioAvail = "PROTECTED"
            I_BioAvail = "PROTECTED"
            VitA_BioAvail = "PROTECTED"
            VitD_BioAvail = "PROTECTED"
            VitE_BioAvail = "PROTECTED"
            CHO_A1_ID = "PROTECTED"
            CHO_A2_ID = "PROTECTED"
            CHO_A3_ID = "PROTECTED"
            CHO_A4_ID = "PROTECTED"
            CHO_B1_ID = "PROTECTED"
            CHO_B2_ID = "PROTECTED"
            CHO_B3_ID = "PROTECTED"
            CHO_C_ID = "PROTECTED"
            Prot_A_ID = "PROTECTED"
            Prot_B1_ID = "PROTECTED"
            Prot_B2_ID = "PROTECTED"
            Prot_B3_ID = "PROTECTED"
            Prot_C_ID = "PROTECTED"
            Fat_ID = "PROTECTED"
            Ash_ID = "PROTECTED"
            C12_0_ID = "PROTECTED"
            C14_0_ID = "PROTECTED"
            C16_0_ID = "PROTECTED"
            C16_1_ID = "PROTECTED"
            C18_0_ID = "PROTECTED"
            C18_1_Trans_ID = "PROTECTED"
            C18_1_Cis_ID = "PROTECTED"
            C18_2_ID = "PROTECTED"
            C18_3_ID = "PROTECTED"
            OtherLipid_ID = "PROTECTED"
            LipolysisRate = "PROTECTED"
            AdjFactor = "PROTECTED"
        End If

        ' The document is owned by the feeds form and reused for every report; this method only
        ' fills it, and the same object is handed to the preview dialog at the end.
        Dim Doc As C1.C1Preview.C1PrintDocument
        Doc = CNCPS_Main.FeedsForm.Doc

        ' Clear removes the previous report's body and header content, so each run starts empty
        ' even though the document object is shared.
        Doc.Clear()
        ' Sets top-to-bottom stacking for the body; each group table placed below is also given an
        ' explicit X and Y in cm.
        Doc.Stacking = C1.C1Preview.StackingRulesEnum.BlockTopToBottom

        ' 1 cm top and bottom page margins.
        Doc.PageLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
        Doc.PageLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
        ' 2 cm left and right page margins.
        Doc.PageLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
        Doc.PageLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)

        ' Header table with two rows: row 0 is the bold title centred across three columns, and
        ' row 1 carries the farm name and today's date.
        Dim rTable As New C1.C1Preview.RenderTable()
        rTable.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        rTable.Cells(0, 0).SpanCols = 3
        rTable.Cells(0, 0).Style.Font = New Font(rTable.Style.Font.Name, rTable.Style.Font.Size, FontStyle.Bold)
        ' Uses FeedID from the copied feed, so the printed title shows the ID of the feed actually
        ' passed in, with two spaces before the parenthesis.
        rTable.Cells(0, 0).Text = "Feed Analysis Report  (" & FeedID & ")"

        ' With a farm name, row 1 shows it left-aligned in column 0 and today's date right-aligned
        ' in column 2. With an empty name, the date is centred across all three columns instead.
        If CNCPS_Main.Farm.Name <> "" Then
            rTable.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            rTable.Cells(1, 0).Style.Font = New Font(rTable.Style.Font.Name, rTable.Style.Font.Size, FontStyle.Bold)
            rTable.Cells(1, 0).Text = CNCPS_Main.Farm.Name

            rTable.Cells(1, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            rTable.Cells(1, 2).Style.Font = New Font(rTable.Style.Font.Name, rTable.Style.Font.Size, FontStyle.Bold)
            rTable.Cells(1, 2).Text = Format(Now(), "Short Date")
        Else
            rTable.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            rTable.Cells(1, 0).SpanCols = 3
            rTable.Cells(1, 0).Style.Font = New Font(rTable.Style.Font.Name, rTable.Style.Font.Size, FontStyle.Bold)
            rTable.Cells(1, 0).Text = Format(Now(), "Short Date")
        End If
        ' Both header rows are 1 cm tall, so the header occupies 2 cm.
        rTable.Rows(0).Height = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
        rTable.Rows(1).Height = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)

        ' Set as the page layout's header rather than added to the body, so it is not part of the
        ' X/Y placement below.
        Doc.PageLayout.PageHeader = rTable

        ' The group tables are 8.25 cm wide, and their columns colWidth1 + colWidth2 = 5.75 +
        ' 2.5 add up to exactly that width.
        col1Width = 2.0
        col2Width = 5.5
        col3Width = 8.25
        colWidth1 = 5.75
        colWidth2 = 2.5

        ' Height accumulator and row cursor both start at zero; each table again resets RTop
        ' before measuring its rows.
        RTop = 0.0
        iRow = 0

        ' General Info table, placed when selGI is True: feed type and density, two rows.
        With ProductionRTable
            .Cells(iRow, 0).Text = "Feed Type" : .Cells(iRow, 1).Text = FeedType : iRow += 1
            ' Only the density label changes with Settings.Metric; the value text is the same
            ' either way.
            If CNCPS_Main.Settings.Metric = True Then
                .Cells(iRow, 0).Text = "Density (kg/cu. m):  " : .Cells(iRow, 1).Text = Density : iRow += 1
            Else
                .Cells(iRow, 0).Text = "Density (lbs/cu. ft):  " : .Cells(iRow, 1).Text = Density : iRow += 1
            End If

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)
            ' Same 8.25 cm width as the other tables, but its columns split it as 4.25 + 4.0
            ' instead of 5.75 + 2.5.
            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            .Cols(0).Width = New C1.C1Preview.Unit(4.25, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(4.0, C1.C1Preview.UnitTypeEnum.Cm)

            ' Every row is set to 0.5 cm and RTop sums them, so the height is rows × 0.5;
            ' here the two rows give 1.0 cm.
            RTop = 0.0
            ' Rows.Count reflects the rows filled above, so adding or removing a labelled row
            ' changes the measured height with no other edit.
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow
            ' This explicit height is what the placement stage reads through Height.Value to
            ' decide whether the table still fits in the current column.
            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)

        End With

        ' iRow must be set back to 0 here, because the loop above leaves it one past the last row.
        iRow = 0

        ' Basic Analysis table, placed when selBA is True: 27 rows, so 13.5 cm tall.
        With CompositionRTable
            .Cells(iRow, 0).Text = "DM (%)" : .Cells(iRow, 1).Text = DM : iRow += 1
            .Cells(iRow, 0).Text = "Conc (%DM)" : .Cells(iRow, 1).Text = Conc : iRow += 1
            .Cells(iRow, 0).Text = "Forage (%DM)" : .Cells(iRow, 1).Text = Forage : iRow += 1
            .Cells(iRow, 0).Text = "CP (%DM)" : .Cells(iRow, 1).Text = CP : iRow += 1
            .Cells(iRow, 0).Text = "SP (%DM)" : .Cells(iRow, 1).Text = SP : iRow += 1
            .Cells(iRow, 0).Text = "Ether Extract (%DM)" : .Cells(iRow, 1).Text = EE : iRow += 1
            .Cells(iRow, 0).Text = "CHO-B3 kd (%/hr)" : .Cells(iRow, 1).Text = CHO_B3_kd : iRow += 1
            .Cells(iRow, 0).Text = "Ammonia (CPE, %SP)" : .Cells(iRow, 1).Text = NPN : iRow += 1
            .Cells(iRow, 0).Text = "ADIP (%CP)" : .Cells(iRow, 1).Text = ADIP : iRow += 1
            .Cells(iRow, 0).Text = "NDIP (%CP)" : .Cells(iRow, 1).Text = NDIP : iRow += 1
            .Cells(iRow, 0).Text = "NFC (%DM)" : .Cells(iRow, 1).Text = NFC : iRow += 1
            .Cells(iRow, 0).Text = "Acetic (%DM)" : .Cells(iRow, 1).Text = Acetic : iRow += 1
            .Cells(iRow, 0).Text = "Propionic (%DM)" : .Cells(iRow, 1).Text = Propionic : iRow += 1
            .Cells(iRow, 0).Text = "Butyric (%DM)" : .Cells(iRow, 1).Text = Butyric : iRow += 1
            .Cells(iRow, 0).Text = "Lactic (%DM)" : .Cells(iRow, 1).Text = Lactic : iRow += 1
            .Cells(iRow, 0).Text = "Other OAs (%DM)" : .Cells(iRow, 1).Text = OtherOas : iRow += 1
            .Cells(iRow, 0).Text = "Sugar (%DM)" : .Cells(iRow, 1).Text = Sugar : iRow += 1
            .Cells(iRow, 0).Text = "Starch (%DM)" : .Cells(iRow, 1).Text = Starch : iRow += 1
            .Cells(iRow, 0).Text = "SolFiber (%DM)" : .Cells(iRow, 1).Text = SolFiber : iRow += 1
            .Cells(iRow, 0).Text = "ADF (%DM)" : .Cells(iRow, 1).Text = ADF : iRow += 1
            ' The NDF value is labelled aNDFom and the peNDF value is labelled pef.
            .Cells(iRow, 0).Text = "aNDFom (%DM)" : .Cells(iRow, 1).Text = NDF : iRow += 1
            .Cells(iRow, 0).Text = "pef (%)" : .Cells(iRow, 1).Text = peNDF : iRow += 1
            .Cells(iRow, 0).Text = "Lignin (%NDF)" : .Cells(iRow, 1).Text = Lignin : iRow += 1
            .Cells(iRow, 0).Text = "Ash (%DM)" : .Cells(iRow, 1).Text = Ash : iRow += 1
            ' These three rows show the %DM forms: read from the ingredient, computed from CP and
            ' NDF for an unlocked composite, or "PROTECTED" when locked.
            .Cells(iRow, 0).Text = "NDIP (%DM)" : .Cells(iRow, 1).Text = NDIP_DM : iRow += 1
            .Cells(iRow, 0).Text = "ADIP (%DM)" : .Cells(iRow, 1).Text = ADIP_DM : iRow += 1
            .Cells(iRow, 0).Text = "Lignin (%DM)" : .Cells(iRow, 1).Text = Lignin_DM : iRow += 1

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            ' Same column split as every other group table after ProductionRTable.
            .Cols(0).Width = New C1.C1Preview.Unit(colWidth1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(colWidth2, C1.C1Preview.UnitTypeEnum.Cm)

            ' 27 rows × 0.5 gives 13.5 cm, the tallest of the group tables.
            RTop = 0.0
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow

            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)

        End With

        ' Reset for the minerals and vitamins table.
        iRow = 0

        ' Minerals and vitamins table, placed when selMV is True: 14 mineral rows and 3 vitamin
        ' rows, 17 × 0.5 = 8.5 cm.
        With GI1RTable
            .Cells(iRow, 0).Text = "Ca (%DM)" : .Cells(iRow, 1).Text = CA : iRow += 1
            .Cells(iRow, 0).Text = "P (%DM)" : .Cells(iRow, 1).Text = P : iRow += 1
            .Cells(iRow, 0).Text = "Mg (%DM)" : .Cells(iRow, 1).Text = Mg : iRow += 1
            .Cells(iRow, 0).Text = "K (%DM)" : .Cells(iRow, 1).Text = K : iRow += 1
            .Cells(iRow, 0).Text = "S (%DM)" : .Cells(iRow, 1).Text = S : iRow += 1
            .Cells(iRow, 0).Text = "Na (%DM)" : .Cells(iRow, 1).Text = Na : iRow += 1
            .Cells(iRow, 0).Text = "Cl (%DM)" : .Cells(iRow, 1).Text = Cl : iRow += 1
            .Cells(iRow, 0).Text = "Fe (ppm)" : .Cells(iRow, 1).Text = Fe : iRow += 1
            .Cells(iRow, 0).Text = "Zn (ppm)" : .Cells(iRow, 1).Text = Zn : iRow += 1
            .Cells(iRow, 0).Text = "Cu (ppm)" : .Cells(iRow, 1).Text = Cu : iRow += 1
            .Cells(iRow, 0).Text = "Mn (ppm)" : .Cells(iRow, 1).Text = Mn : iRow += 1
            .Cells(iRow, 0).Text = "Se (ppm)" : .Cells(iRow, 1).Text = Se : iRow += 1
            .Cells(iRow, 0).Text = "Co (ppm)" : .Cells(iRow, 1).Text = Co : iRow += 1
            .Cells(iRow, 0).Text = "I (ppm)" : .Cells(iRow, 1).Text = I : iRow += 1

            ' Each vitamin label picks per-kg or per-lb units from Settings.Metric; the row count
            ' stays 17 either way, so the height does not depend on the setting.
            If CNCPS_Main.Settings.Metric = True Then
                .Cells(iRow, 0).Text = "Vit-A (KIU/kg)" : .Cells(iRow, 1).Text = VitA : iRow += 1
            Else
                .Cells(iRow, 0).Text = "Vit-A (KIU/lb)" : .Cells(iRow, 1).Text = VitA : iRow += 1
            End If
            If CNCPS_Main.Settings.Metric = True Then
                .Cells(iRow, 0).Text = "Vit-D (KIU/kg)" : .Cells(iRow, 1).Text = VitD : iRow += 1
            Else
                .Cells(iRow, 0).Text = "Vit-D (KIU/lb)" : .Cells(iRow, 1).Text = VitD : iRow += 1
            End If
            If CNCPS_Main.Settings.Metric = True Then
                .Cells(iRow, 0).Text = "Vit-E (IU/kg)" : .Cells(iRow, 1).Text = VitE : iRow += 1
            Else
                .Cells(iRow, 0).Text = "Vit-E (IU/lb)" : .Cells(iRow, 1).Text = VitE : iRow += 1
            End If

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            ' The label column takes 5.75 of the 8.25 cm, leaving 2.5 cm for values or the
            ' word "PROTECTED".
            .Cols(0).Width = New C1.C1Preview.Unit(colWidth1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(colWidth2, C1.C1Preview.UnitTypeEnum.Cm)

            RTop = 0.0
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow

            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)

        End With

        iRow = 0

        ' Additive table, placed when selAdditive is True: a single Monensin row, 0.5 cm tall.
        With BA2RTable
            .Cells(iRow, 0).Text = "Monensin (ppm)" : .Cells(iRow, 1).Text = Monensin : iRow += 1

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            .Cols(0).Width = New C1.C1Preview.Unit(colWidth1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(colWidth2, C1.C1Preview.UnitTypeEnum.Cm)

            RTop = 0.0
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow

            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)

        End With

        iRow = 0


        ' Amino acid table, placed when selAA is True: 10 rows in %CP, 5 cm tall.
        With AARTable
            .Cells(iRow, 0).Text = "Met (%CP)" : .Cells(iRow, 1).Text = Met : iRow += 1
            .Cells(iRow, 0).Text = "Lys (%CP)" : .Cells(iRow, 1).Text = Lys : iRow += 1
            .Cells(iRow, 0).Text = "Arg (%CP)" : .Cells(iRow, 1).Text = Arg : iRow += 1
            .Cells(iRow, 0).Text = "Thr (%CP)" : .Cells(iRow, 1).Text = Thr : iRow += 1
            .Cells(iRow, 0).Text = "Leu (%CP)" : .Cells(iRow, 1).Text = Leu : iRow += 1
            .Cells(iRow, 0).Text = "Ile (%CP)" : .Cells(iRow, 1).Text = Ile : iRow += 1
            .Cells(iRow, 0).Text = "Val (%CP)" : .Cells(iRow, 1).Text = Val : iRow += 1
            .Cells(iRow, 0).Text = "His (%CP)" : .Cells(iRow, 1).Text = His : iRow += 1
            .Cells(iRow, 0).Text = "Phe (%CP)" : .Cells(iRow, 1).Text = Phe : iRow += 1
            .Cells(iRow, 0).Text = "Trp (%CP)" : .Cells(iRow, 1).Text = Trp : iRow += 1

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            .Cols(0).Width = New C1.C1Preview.Unit(colWidth1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(colWidth2, C1.C1Preview.UnitTypeEnum.Cm)

            RTop = 0.0
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow

            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)

        End With

        iRow = 0

        ' Fatty acid table, placed when selFA is True: 16 rows, including the lipolysis rate and
        ' adjustment factor, 8 cm tall.
        With FARTable


            .Cells(iRow, 0).Text = "TFA (%EE)" : .Cells(iRow, 1).Text = TFA_EE : iRow += 1
            .Cells(iRow, 0).Text = "TFA (%DM)" : .Cells(iRow, 1).Text = TFA_DM : iRow += 1
            .Cells(iRow, 0).Text = "Glycerol (%DM)" : .Cells(iRow, 1).Text = Glycerol : iRow += 1
            .Cells(iRow, 0).Text = "Pigment (%DM)" : .Cells(iRow, 1).Text = Pigment : iRow += 1
            .Cells(iRow, 0).Text = "C12:0 (%DM)" : .Cells(iRow, 1).Text = C12_0 : iRow += 1
            .Cells(iRow, 0).Text = "C14:0 (%DM)" : .Cells(iRow, 1).Text = C14_0 : iRow += 1
            .Cells(iRow, 0).Text = "C16:0 (%DM)" : .Cells(iRow, 1).Text = C16_0 : iRow += 1
            .Cells(iRow, 0).Text = "C16:1 (%DM)" : .Cells(iRow, 1).Text = C16_1 : iRow += 1
            .Cells(iRow, 0).Text = "C18:0 (%DM)" : .Cells(iRow, 1).Text = C18_0 : iRow += 1
            .Cells(iRow, 0).Text = "C18:1 Trans (%DM)" : .Cells(iRow, 1).Text = C18_1_Trans : iRow += 1
            .Cells(iRow, 0).Text = "C18:1 Cis (%DM)" : .Cells(iRow, 1).Text = C18_1_Cis : iRow += 1
            .Cells(iRow, 0).Text = "C18:2 (%DM)" : .Cells(iRow, 1).Text = C18_2 : iRow += 1
            .Cells(iRow, 0).Text = "C18:3 (%DM)" : .Cells(iRow, 1).Text = C18_3 : iRow += 1
            .Cells(iRow, 0).Text = "Other Lipid (%DM)" : .Cells(iRow, 1).Text = OtherLipid : iRow += 1
            ' The lipolysis rate and adjustment factor sit in this table, so for composites these
            ' two rows show "N_A" while the rows above them show numbers.
            .Cells(iRow, 0).Text = "Lipolysis Rate (%/hr)" : .Cells(iRow, 1).Text = LipolysisRate : iRow += 1
            .Cells(iRow, 0).Text = "Adjustment Factor" : .Cells(iRow, 1).Text = AdjFactor : iRow += 1

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            .Cols(0).Width = New C1.C1Preview.Unit(colWidth1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(colWidth2, C1.C1Preview.UnitTypeEnum.Cm)

            RTop = 0.0
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow

            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)

        End With

        iRow = 0

        ' Rates table, placed when selRates is True: 12 kd rows, 6 cm tall.
        With RatesRTable
            .Cells(iRow, 0).Text = "CHO-A1 kd (%/hr)" : .Cells(iRow, 1).Text = CHO_A1_kd : iRow += 1
            .Cells(iRow, 0).Text = "CHO-A2 kd (%/hr)" : .Cells(iRow, 1).Text = CHO_A2_kd : iRow += 1
            .Cells(iRow, 0).Text = "CHO-A3 kd (%/hr)" : .Cells(iRow, 1).Text = CHO_A3_kd : iRow += 1
            .Cells(iRow, 0).Text = "CHO-A4 kd (%/hr)" : .Cells(iRow, 1).Text = CHO_A4_kd : iRow += 1
            .Cells(iRow, 0).Text = "CHO-B1 kd (%/hr)" : .Cells(iRow, 1).Text = CHO_B1_kd : iRow += 1
            .Cells(iRow, 0).Text = "CHO-B2 kd (%/hr)" : .Cells(iRow, 1).Text = CHO_B2_kd : iRow += 1
            .Cells(iRow, 0).Text = "CHO-C kd (%/hr)" : .Cells(iRow, 1).Text = CHO_C_kd : iRow += 1
            .Cells(iRow, 0).Text = "Prt-A1 kd (%/hr)" : .Cells(iRow, 1).Text = Prot_A_kd : iRow += 1
            .Cells(iRow, 0).Text = "Prt-A2 kd (%/hr)" : .Cells(iRow, 1).Text = Prot_B1_kd : iRow += 1
            .Cells(iRow, 0).Text = "Prt-B1 kd (%/hr)" : .Cells(iRow, 1).Text = Prot_B2_kd : iRow += 1
            .Cells(iRow, 0).Text = "Prt-B2 kd (%/hr)" : .Cells(iRow, 1).Text = Prot_B3_kd : iRow += 1
            .Cells(iRow, 0).Text = "Prt-C kd (%/hr)" : .Cells(iRow, 1).Text = Prot_C_kd : iRow += 1

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            .Cols(0).Width = New C1.C1Preview.Unit(colWidth1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(colWidth2, C1.C1Preview.UnitTypeEnum.Cm)

            RTop = 0.0
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow

            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)

        End With

        iRow = 0

        ' Bioavailability table, placed when selBio is True: 17 rows, 8.5 cm tall.
        With BiosRTable
            .Cells(iRow, 0).Text = "Ca Bioavailability (g/g)" : .Cells(iRow, 1).Text = Ca_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "P Bioavailability (g/g)" : .Cells(iRow, 1).Text = P_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Mg Bioavailability (g/g)" : .Cells(iRow, 1).Text = Mg_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "K Bioavailability (g/g)" : .Cells(iRow, 1).Text = K_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "S Bioavailability (g/g)" : .Cells(iRow, 1).Text = S_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Na Bioavailability (g/g)" : .Cells(iRow, 1).Text = Na_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Cl Bioavailability (g/g)" : .Cells(iRow, 1).Text = Cl_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Fe Bioavailability (mg/mg)" : .Cells(iRow, 1).Text = Fe_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Zn Bioavailability (mg/mg)" : .Cells(iRow, 1).Text = Zn_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Cu Bioavailability (mg/mg)" : .Cells(iRow, 1).Text = Cu_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Mn Bioavailability (mg/mg)" : .Cells(iRow, 1).Text = Mn_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Se Bioavailability (mg/mg)" : .Cells(iRow, 1).Text = Se_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Co Bioavailability (mg/mg)" : .Cells(iRow, 1).Text = Co_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "I Bioavailability (mg/mg)" : .Cells(iRow, 1).Text = I_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Vit-A Bioavailability (IU/IU)" : .Cells(iRow, 1).Text = VitA_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Vit-D Bioavailability (IU/IU)" : .Cells(iRow, 1).Text = VitD_BioAvail : iRow += 1
            .Cells(iRow, 0).Text = "Vit-E Bioavailability (IU/IU)" : .Cells(iRow, 1).Text = VitE_BioAvail : iRow += 1

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            .Cols(0).Width = New C1.C1Preview.Unit(colWidth1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(colWidth2, C1.C1Preview.UnitTypeEnum.Cm)

            RTop = 0.0
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow

            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)

        End With

        iRow = 0

        ' Intestinal digestibility table, placed when selIDs is True: 13 carbohydrate and protein
        ' rows, one fat row and 10 fatty acid rows, 24 × 0.5 = 12 cm.
        With IDsRTable
            .Cells(iRow, 0).Text = "CHO-A1 ID (%DM)" : .Cells(iRow, 1).Text = CHO_A1_ID : iRow += 1
            .Cells(iRow, 0).Text = "CHO-A2 ID (%DM)" : .Cells(iRow, 1).Text = CHO_A2_ID : iRow += 1
            .Cells(iRow, 0).Text = "CHO-A3 ID (%DM)" : .Cells(iRow, 1).Text = CHO_A3_ID : iRow += 1
            .Cells(iRow, 0).Text = "CHO-A4 ID (%DM)" : .Cells(iRow, 1).Text = CHO_A4_ID : iRow += 1
            .Cells(iRow, 0).Text = "CHO-B1 ID (%DM)" : .Cells(iRow, 1).Text = CHO_B1_ID : iRow += 1
            .Cells(iRow, 0).Text = "CHO-B2 ID (%DM)" : .Cells(iRow, 1).Text = CHO_B2_ID : iRow += 1
            .Cells(iRow, 0).Text = "CHO-B3 ID (%DM)" : .Cells(iRow, 1).Text = CHO_B3_ID : iRow += 1
            .Cells(iRow, 0).Text = "CHO-C ID (%DM)" : .Cells(iRow, 1).Text = CHO_C_ID : iRow += 1
            .Cells(iRow, 0).Text = "Prt-A1 ID (%DM)" : .Cells(iRow, 1).Text = Prot_A_ID : iRow += 1
            .Cells(iRow, 0).Text = "Prt-A2 ID (%DM)" : .Cells(iRow, 1).Text = Prot_B1_ID : iRow += 1
            .Cells(iRow, 0).Text = "Prt-B1 ID (%DM)" : .Cells(iRow, 1).Text = Prot_B2_ID : iRow += 1
            .Cells(iRow, 0).Text = "Prt-B2 ID (%DM)" : .Cells(iRow, 1).Text = Prot_B3_ID : iRow += 1
            .Cells(iRow, 0).Text = "Prt-C ID (%DM)" : .Cells(iRow, 1).Text = Prot_C_ID : iRow += 1

            .Cells(iRow, 0).Text = "Fat ID (%DM)" : .Cells(iRow, 1).Text = Fat_ID : iRow += 1

            .Cells(iRow, 0).Text = "C12:0 ID (%DM)" : .Cells(iRow, 1).Text = C12_0_ID : iRow += 1
            .Cells(iRow, 0).Text = "C14:0 ID (%DM)" : .Cells(iRow, 1).Text = C14_0_ID : iRow += 1
            .Cells(iRow, 0).Text = "C16:0 ID (%DM)" : .Cells(iRow, 1).Text = C16_0_ID : iRow += 1
            .Cells(iRow, 0).Text = "C16:1 ID (%DM)" : .Cells(iRow, 1).Text = C16_1_ID : iRow += 1
            .Cells(iRow, 0).Text = "C18:0 ID (%DM)" : .Cells(iRow, 1).Text = C18_0_ID : iRow += 1
            .Cells(iRow, 0).Text = "C18:1 Trans ID (%DM)" : .Cells(iRow, 1).Text = C18_1_Trans_ID : iRow += 1
            .Cells(iRow, 0).Text = "C18:1 Cis ID (%DM)" : .Cells(iRow, 1).Text = C18_1_Cis_ID : iRow += 1
            .Cells(iRow, 0).Text = "C18:2 ID (%DM)" : .Cells(iRow, 1).Text = C18_2_ID : iRow += 1
            .Cells(iRow, 0).Text = "C18:3 ID (%DM)" : .Cells(iRow, 1).Text = C18_3_ID : iRow += 1
            .Cells(iRow, 0).Text = "Other Lipid ID (%DM)" : .Cells(iRow, 1).Text = OtherLipid_ID : iRow += 1

            .Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

            .Width = New C1.C1Preview.Unit(col3Width, C1.C1Preview.UnitTypeEnum.Cm)

            .Cols(0).Width = New C1.C1Preview.Unit(colWidth1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(colWidth2, C1.C1Preview.UnitTypeEnum.Cm)

            RTop = 0.0
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                RTop += 0.5
            Next iRow

            .Height = New C1.C1Preview.Unit(RTop, C1.C1Preview.UnitTypeEnum.Cm)
        End With

        ' A single empty render object, added as a page-break marker only when both columns of the
        ' current page are full.
        Dim objSpacer As New C1.C1Preview.RenderEmpty

        ' From here col1Width is the current X and col2Width the current Y, both in cm,
        ' starting at the top left of the first page.
        col1Width = marginLeft
        col2Width = marginTop

        ' The same placement rule is repeated for every group in a fixed order. If the table would
        ' end below cell2Height, it moves to the right column at X = cell1Height when the left
        ' column is current. Otherwise the page-break marker is added and placement restarts at
        ' the top left. After placing, Y moves down by the table's height plus a 0.5 cm gap.
        If selGI = True Then
            ' With the default groups, Production (1.0 cm) goes at Y 3, leaving Y at 4.5.
            ' Composition (13.5 cm) ends at 18, so it fits and Y becomes 18.5. Minerals and
            ' vitamins (8.5 cm) would end at 27, past 26.9, so it moves to X 11.34, Y 3, and Y
            ' becomes 12.
            If col2Width + ProductionRTable.Height.Value > cell2Height Then
                ' Comparing X with marginLeft tells which column is current: equal means the left
                ' column, so the right column on this page is still free.
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    ' Both columns on this page are used, so the marker forces a page break and
                    ' the next table starts at the top left of a new page.
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            ' X and Y are given in cm; the table is then added to the body after any
            ' page-break marker added above.
            ProductionRTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            ProductionRTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(ProductionRTable)
            ' The added 0.5 cm is the vertical gap between tables stacked in one column.
            col2Width += (ProductionRTable.Height.Value + 0.5)
        End If

        ' Same rule for Basic Analysis.
        If selBA = True Then
            If col2Width + CompositionRTable.Height.Value > cell2Height Then
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            CompositionRTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            CompositionRTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(CompositionRTable)
            col2Width += (CompositionRTable.Height.Value + 0.5)
        End If

        ' MINERALS AND VITAMINS CONTENT

        If selMV = True Then
            ' Minerals and vitamins, controlled by chkMV through selMV.
            If col2Width + GI1RTable.Height.Value > cell2Height Then
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            GI1RTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            GI1RTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(GI1RTable)
            col2Width += (GI1RTable.Height.Value + 0.5)
        End If

        ' The one-row additive table, controlled by chkAdditives.
        If selAdditive = True Then
            If col2Width + BA2RTable.Height.Value > cell2Height Then
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            BA2RTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            BA2RTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(BA2RTable)
            col2Width += (BA2RTable.Height.Value + 0.5)
        End If

        ' AMINO ACIDS

        If selAA = True Then
            ' Amino acids; with the defaults before it, a 5 cm table at Y 12 ends at 17 and
            ' stays in the right column.
            If col2Width + AARTable.Height.Value > cell2Height Then
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            AARTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            AARTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(AARTable)
            col2Width += (AARTable.Height.Value + 0.5)
        End If

        ' FATTY ACIDS

        If selFA = True Then
            ' Fatty acids; an 8 cm table needs Y at or below 18.9 to fit in the current column.
            If col2Width + FARTable.Height.Value > cell2Height Then
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            FARTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            FARTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(FARTable)
            col2Width += (FARTable.Height.Value + 0.5)
        End If

        ' RATES

        If selRates = True Then
            ' Rates, 6 cm tall, placed by the same rule.
            If col2Width + RatesRTable.Height.Value > cell2Height Then
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            RatesRTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            RatesRTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(RatesRTable)
            col2Width += (RatesRTable.Height.Value + 0.5)
        End If

        ' BIOAVAILABILITY

        If selBio = True Then
            ' Bioavailabilities, 8.5 cm tall, placed by the same rule.
            If col2Width + BiosRTable.Height.Value > cell2Height Then
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            BiosRTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            BiosRTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(BiosRTable)
            col2Width += (BiosRTable.Height.Value + 0.5)
        End If

        ' INTESTINAL DIGESTIBILITY

        If selIDs = True Then
            ' A table taller than cell2Height − marginTop (23.9 cm) can never pass the fit
            ' test; the tallest table here, Basic Analysis at 13.5 cm, is well within that.
            If col2Width + IDsRTable.Height.Value > cell2Height Then
                If col1Width = marginLeft Then
                    col1Width = cell1Height
                    col2Width = marginTop
                Else
                    objSpacer.BreakBefore = C1.C1Preview.BreakEnum.Page
                    Doc.Body.Children.Add(objSpacer)
                    col1Width = marginLeft
                    col2Width = marginTop
                End If
            End If
            IDsRTable.X = New C1.C1Preview.Unit(col1Width, C1.C1Preview.UnitTypeEnum.Cm)
            IDsRTable.Y = New C1.C1Preview.Unit(col2Width, C1.C1Preview.UnitTypeEnum.Cm)
            Doc.Body.Children.Add(IDsRTable)
            col2Width += (IDsRTable.Height.Value + 0.5)
        End If

        ' The feeds form's preview dialog is pointed at the same shared document filled above.
        CNCPS_Main.FeedsForm.ppdFeedAnalysis.Document = CNCPS_Main.FeedsForm.Doc
        CNCPS_Main.FeedsForm.ppdFeedAnalysis.StartPosition = FormStartPosition.CenterScreen
        ' Sized from the main form's client area: for 1000 × 800 the dialog becomes 850 × 720.
        CNCPS_Main.FeedsForm.ppdFeedAnalysis.Size = New Size(CNCPS_Main.MainForm.ClientSize.Width * 0.85, CNCPS_Main.MainForm.ClientSize.Height * 0.9)
        ' Modal: execution stops here until the preview is closed, and only then do the lines
        ' below run and btnCreateReport_Click closes this form.
        CNCPS_Main.FeedsForm.ppdFeedAnalysis.ShowDialog()
        ' Generate runs after the preview has closed. Any exception it throws is caught and
        ' dropped, so the method returns normally whatever happens there.
        Try
            Doc.Generate()
        Catch ex As Exception

        End Try
        ' Clears only the local variable; CNCPS_Main.FeedsForm.Doc still refers to the document
        ' and keeps its content until the next Clear.
        Doc = Nothing

    End Sub

#End Region

#Region "Functions' Procedures"
    ''' <summary>
    ''' chkGI is checked and disabled in the designer, so in practice this handler only ever sets
    ''' selGI to True.
    ''' </summary>
    Private Sub chkGI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGI.CheckedChanged
        selGI = chkGI.Checked
    End Sub
    ''' <summary>
    ''' Each handler copies its box's state into the matching sel* field. Create_FA_Report reads
    ''' these fields once, so the boxes matter only as they stand when Create Report is clicked.
    ''' </summary>
    Private Sub chkBA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBA.CheckedChanged
        selBA = chkBA.Checked
    End Sub
    ''' <summary>
    ''' Controls GI1RTable, the minerals and vitamins table, not the General Info table.
    ''' </summary>
    Private Sub chkMV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMV.CheckedChanged
        selMV = chkMV.Checked
    End Sub
    ''' <summary>
    ''' Controls BA2RTable, the one-row Monensin table.
    ''' </summary>
    Private Sub chkAdditives_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdditives.CheckedChanged
        selAdditive = chkAdditives.Checked
    End Sub
    ''' <summary>
    ''' Controls AARTable.
    ''' </summary>
    Private Sub chkAA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAA.CheckedChanged
        selAA = chkAA.Checked
    End Sub
    ''' <summary>
    ''' Controls FARTable, including its lipolysis rate and adjustment factor rows.
    ''' </summary>
    Private Sub chkFAs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFAs.CheckedChanged
        selFA = chkFAs.Checked
    End Sub
    ''' <summary>
    ''' Controls RatesRTable.
    ''' </summary>
    Private Sub chkRates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRates.CheckedChanged
        selRates = chkRates.Checked
    End Sub
    ''' <summary>
    ''' The box named chkMV_Bio controls BiosRTable through selBio.
    ''' </summary>
    Private Sub chkMV_Bio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMV_Bio.CheckedChanged
        selBio = chkMV_Bio.Checked
    End Sub
    ''' <summary>
    ''' Controls IDsRTable, the last table placed.
    ''' </summary>
    Private Sub chkIDs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIDs.CheckedChanged
        selIDs = chkIDs.Checked
    End Sub

#End Region

End Class
