Option Strict Off
Option Explicit On 

Imports CNCPS_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' Dialog that lists the farm's composites, shows the selected one's components and weighted
''' averages, and writes every change back to the farm through EditComposite before redrawing from
''' the farm's data.
''' </summary>
Public Class frmCompositeFeeds

    ''' <summary>
    ''' ID of the composite currently shown, exactly as it appears in lstCompFeeds. It is the key
    ''' into Farm.Feeds and the value split by GetSource, GetSourceID and GetFeedName before each
    ''' EditComposite or DeleteFeed call.
    ''' </summary>
    Private selComp As String = ""

    ''' <summary>
    ''' As-fed batch size that the grid scales component percentages to. SetUp starts it at 1000 for
    ''' metric or 2000 otherwise; the up-down control and the two amount-saving methods can change
    ''' it later.
    ''' </summary>
    Private Design_AFamt As Single

    ' Stuff for Editing Component Feeds:
    Private holdVal As Single
    ''' <summary>
    ''' Running sums rebuilt by SetUpCompFeedsGrid and shown in its Total row. They are reset to
    ''' zero at the start of every rebuild, so they never carry over between composites.
    ''' </summary>
    Private TotalQty_DM As Single
    Private TotalQty_AF As Single
    Private TotalDM As Single
    Private TotalAF As Single

    ''' <summary>
    ''' True while SetUpComposite fills the controls. The checklist and up-down handlers check it so
    ''' that programmatic changes are not treated as user edits.
    ''' </summary>
    Private SettingUp As Boolean
    ''' <summary>
    ''' Edit-mode flags for the two amount buttons. A click while a flag is True means "Save";
    ''' SetUpCompFeedsGrid clears both flags whenever it redraws a non-empty, unlocked composite.
    ''' </summary>
    Private AdjustingDMs As Boolean = False
    Private AdjustingAFs As Boolean = False
    Private DeltaAFamt As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first because SetUp writes to the designer-created controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetUp()
    End Sub

    ''' <summary>
    ''' Rebuilds the composite list and selects compToShow, or the first composite when compToShow
    ''' is empty. Changing the selection raises SelectedIndexChanged, which draws the detail panels.
    ''' </summary>
    Public Sub SetUp(Optional ByVal compToShow As String = "")
        Dim ID As String
        Dim i As Integer
        selComp = compToShow

        ' The detail groups stay hidden until SetUpComposite has filled them. This also keeps them
        ' hidden when the farm has no composites.
        Me.grpCompDesignAmt.Visible = False
        Me.grpComponentFeeds.Visible = False
        Me.grpCompWeightedAvgs.Visible = False
        Me.grpFarmFeeds.Visible = False

        If Settings.Metric Then
            Me.lblAFAmt.Text = "kg As-Fed"
            Design_AFamt = 1000
        Else
            Me.lblAFAmt.Text = "lbs As-Fed"
            Design_AFamt = 2000
        End If
        Me.nudAFAmt.Value = CDec(Design_AFamt)

        lstCompFeeds.Items.Clear()

        ' Plain feeds are skipped here; the composite list holds only farm entries that are
        ' clsComposite.
        For i = 0 To Farm.Feeds.Count - 1
            ID = Farm.FeedIDs(i)
            If TypeOf (Farm.Feeds(ID)) Is clsComposite Then
                lstCompFeeds.Items.Add(ID)
            End If
        Next

        If compToShow = "" Then
            If lstCompFeeds.Items.Count > 0 Then
                lstCompFeeds.SelectedIndex = 0
            End If
        Else
            ' If selecting compToShow throws, the first composite is selected instead, as long as
            ' the list is not empty.
            Try
                lstCompFeeds.SelectedItem = compToShow
            Catch ex As Exception
                If lstCompFeeds.Items.Count > 0 Then
                    lstCompFeeds.SelectedIndex = 0
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reached whenever SetUp or the user changes the selection. The chosen ID becomes selComp, and
    ''' both detail panels are rebuilt for it.
    ''' </summary>
    Private Sub lstCompFeeds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCompFeeds.SelectedIndexChanged

        ' With no item selected, as when the list is cleared, there is nothing to show.
        If lstCompFeeds.SelectedItem Is Nothing Then Exit Sub
        selComp = lstCompFeeds.SelectedItem.ToString

        SetUpComposite(selComp)

    End Sub

    ''' <summary>
    ''' Draws the checklist of candidate feeds, the component grid and the weighted averages for one
    ''' composite. Pass ResetFeedsList False when the checklist already shows the right ticks, as it
    ''' does after an ItemCheck.
    ''' </summary>
    Public Sub SetUpComposite(ByVal compFeedID As String, Optional ByVal ResetFeedsList As Boolean = True)
        Dim Comp As clsComposite
        Dim i As Integer
        Dim FeedID As String
        Dim Comp_Is_Composite As Boolean
        Dim CompLocked As Boolean = False

        SettingUp = True

        If compFeedID = "" Then
            Exit Sub
        End If

        ' A plain feed ID has no composite panels, so nothing is drawn for it.
        If TypeOf (Farm.Feeds(compFeedID)) Is clsFeed Then
            Exit Sub
        End If

        Comp = Farm.Feeds(compFeedID)

        If Comp.Locked Then
            CompLocked = True
        End If

        ' A locked composite gets an empty checklist covered by the "COMPOSITE LOCKED" label, so
        ' none of its components can be toggled.
        If ResetFeedsList Then
            Me.chkFarmFeeds.SuspendLayout()

            Me.chkFarmFeeds.Items.Clear()
            If Not CompLocked Then
                Me.lblCompLocked2.Visible = False
                For i = 0 To Farm.Feeds.Count - 1
                    Dim Checked As Boolean
                    Dim j As Integer
                    FeedID = Farm.FeedIDs(i)

                    If TypeOf (Farm.Feeds(FeedID)) Is clsFeed Then
                        Comp_Is_Composite = False
                    ElseIf TypeOf (Farm.Feeds(FeedID)) Is clsComposite Then
                        Comp_Is_Composite = True
                    End If

                    ' The candidate list leaves out the composite itself and any other composite,
                    ' so only plain feeds can be ticked in. A feed starts ticked when its ID
                    ' matches one of Comp's current components.
                    If FeedID <> compFeedID And Not Comp_Is_Composite Then
                        Checked = False
                        If Comp.Feeds.Count > 0 Then

                            For j = 0 To Comp.Feeds.Count - 1
                                If TypeOf (Comp.Feeds(j)) Is clsFeed Then
                                    If CType(Comp.Feeds(j), clsFeed).ID = FeedID Then
                                        Checked = True
                                        Exit For
                                    End If
                                ElseIf TypeOf (Comp.Feeds(j)) Is clsComposite Then
                                    If CType(Comp.Feeds(j), clsComposite).ID = FeedID Then
                                        Checked = True
                                        Exit For
                                    End If
                                End If
                            Next j

                        End If

                        Me.chkFarmFeeds.Items.Add(FeedID, Checked)
                    End If
                Next i
            Else
                Me.lblCompLocked2.Visible = True
            End If
        End If

        ' Both panels are redrawn from Comp on every call, even when the checklist is left as it
        ' was.
        SetUpCompFeedsGrid(Comp)
        FillWeightedAvgs(Comp)

        Me.grpCompDesignAmt.Visible = True
        Me.grpComponentFeeds.Visible = True
        Me.grpCompWeightedAvgs.Visible = True
        Me.grpFarmFeeds.Visible = True

        ' SettingUp is cleared last, after every control has its new state, so that later user
        ' clicks are handled as edits.
        Me.chkFarmFeeds.ResumeLayout()

        SettingUp = False

    End Sub

    ''' <summary>
    ''' Overload used by Cancel and by the up-down handler. CompID is tested only for being empty;
    ''' the composite itself is built from the farm entry for selComp.
    ''' </summary>
    Public Sub SetUpCompFeedsGrid(ByVal CompID As String)
        If Not (CompID = "") Then
            Dim Comp As clsComposite = New clsComposite(Farm.Feeds(selComp))
            SetUpCompFeedsGrid(Comp)
        End If
    End Sub

    ''' <summary>
    ''' Fills fpFeeds with one row per component, then a blank row and a Total row. Columns are: ID,
    ''' DM amount, as-fed amount, DM %, as-fed %, base price. Amounts come from the percentages and
    ''' Design_AFamt. For example, 25% as-fed of a 1000 kg design gives 250 kg as-fed, and at 40% DM
    ''' that is 100 kg DM.
    ''' </summary>
    Public Sub SetUpCompFeedsGrid(ByVal Comp As clsComposite)
        Dim AFamt, DMamt As Single
        Dim Feed As clsFeed = Nothing
        Dim Composite As clsComposite = Nothing
        Dim i, j As Integer
        Dim fpText As String
        Dim RowNum As Integer
        Dim eFont As Font
        Dim Composite_Is_Used As Boolean
        Dim BasePrice As Single
        Dim Totals(6) As Single

        If Comp Is Nothing Then Exit Sub

        TotalQty_DM = 0
        TotalQty_AF = 0
        TotalDM = 0
        TotalAF = 0

        If Settings.Metric Then fpText = "kg " Else fpText = "lbs "

        Me.fpFeeds.BackColor = Color.White

        eFont = New Font(Settings.ProgramFont.Name, 8)
        fpFeeds.Font = eFont

        With fpFeeds.Sheets(0)
            .ColumnHeader.Visible = True
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke

            .Columns.Count = 6

            .Columns(0).Label = "Feed ID"
            .Columns(1).Label = fpText + "(DM)"
            .Columns(2).Label = fpText + "(AF)"
            .Columns(3).Label = "DM (%)"
            .Columns(4).Label = "AF (%)"
            If Settings.Metric Then
                .Columns(5).Label = "Base Price (" + Settings.CurrencyUnits + "/MT)"
            Else
                .Columns(5).Label = "Base Price (" + Settings.CurrencyUnits + "/Ton)"
            End If

            RowNum = -1
            .Rows.Count = 0
            If Comp.Feeds.Count > 0 Then
                ' CompLocked(Comp) decides between the editable grid and the locked overlay. An
                ' empty composite takes the last branch, which hides the grid, the label and both
                ' buttons.
                If Not (CompLocked(Comp)) Then
                    Me.fpFeeds.Visible = True
                    lblCompLocked1.Visible = False
                    For i = 0 To Comp.Feeds.Count - 1
                        ' Each component is either a clsFeed or a nested clsComposite. The branch
                        ' records which one it is so that the later DM and ID lookups read from
                        ' the right object.
                        If TypeOf (Comp.Feeds(i)) Is clsFeed Then
                            Feed = Comp.Feeds(i)
                            Composite_Is_Used = False
                            BasePrice = CType(Comp.Feeds(i), clsFeed).BasePrice
                        Else
                            Composite = Comp.Feeds(i)
                            Composite_Is_Used = True
                            BasePrice = CType(Comp.Feeds(i), clsComposite).BasePrice
                        End If
                        RowNum = RowNum + 1
                        .Rows.Count = .Rows.Count + 1

                        ' AFper is a percentage of the batch, so it is divided by 100 and
                        ' multiplied by the design amount. The DM amount then applies the
                        ' component's own DM %.
                        AFamt = (Comp.AFper(i) / 100) * Design_AFamt
                        TotalQty_AF = TotalQty_AF + AFamt

                        If Not Composite_Is_Used Then
                            DMamt = AFamt * (Feed.DM / 100)
                        Else
                            DMamt = AFamt * (Composite.DM / 100)
                        End If
                        TotalQty_DM = TotalQty_DM + DMamt
                        ' TotalDM and TotalAF add up the percentage columns, so for a consistent
                        ' composite each should come to about 100.
                        TotalDM = TotalDM + Comp.DMper(i)
                        TotalAF = TotalAF + Comp.AFper(i)

                        .Cells(RowNum, 0).CellType = New TextCellType
                        .Cells(RowNum, 0).Locked = True
                        If Not Composite_Is_Used Then
                            .Cells(RowNum, 0).Text = Feed.ID
                        Else
                            .Cells(RowNum, 0).Text = Composite.ID
                        End If

                        .Cells(RowNum, 1).CellType = Decimal3Cell
                        .Cells(RowNum, 1).Value = DMamt

                        .Cells(RowNum, 2).CellType = Decimal3Cell
                        .Cells(RowNum, 2).Value = AFamt

                        .Cells(RowNum, 3).CellType = Decimal2Cell
                        .Cells(RowNum, 3).Value = Comp.DMper(i)
                        .Cells(RowNum, 3).Locked = True

                        .Cells(RowNum, 4).CellType = Decimal2Cell
                        .Cells(RowNum, 4).Value = Comp.AFper(i)
                        .Cells(RowNum, 4).Locked = True

                        .Cells(RowNum, 5).CellType = Decimal2Cell
                        .Cells(RowNum, 5).Value = DisplayPerTon(BasePrice)
                        .Cells(RowNum, 5).Locked = True

                    Next i

                    ' Skips one row so that a blank row separates the components from the Total
                    ' row. The save methods depend on this layout: they read rows 0 through
                    ' Rows.Count - 3.
                    RowNum = RowNum + 2

                    .Rows.Count = .Rows.Count + 2

                    .Cells(RowNum, 0).Value = "Total"

                    .Cells(RowNum, 1).CellType = Decimal3Cell
                    .Cells(RowNum, 1).Value = TotalQty_DM

                    .Cells(RowNum, 2).CellType = Decimal3Cell
                    .Cells(RowNum, 2).Value = TotalQty_AF

                    .Cells(RowNum, 3).CellType = Decimal2Cell
                    .Cells(RowNum, 3).Value = TotalDM

                    .Cells(RowNum, 4).CellType = Decimal2Cell
                    .Cells(RowNum, 4).Value = TotalAF

                    .Cells(RowNum, 5).CellType = Decimal2Cell
                    .Cells(RowNum, 5).Value = DisplayPerTon(Comp.BasePrice)

                    ' The spacer and Total rows are locked so they can never be edited, even when
                    ' an amount column is unlocked.
                    .Rows(RowNum - 1).Locked = True
                    .Rows(RowNum).Locked = True


                    For j = 0 To 5
                        Me.fpFeeds.Sheets(0).Columns(j).HorizontalAlignment = CellHorizontalAlignment.Center
                        Me.fpFeeds.Sheets(0).Columns(j).Width = 1.05 * Me.fpFeeds.Sheets(0).Columns(j).GetPreferredWidth()
                    Next j

                    ' Both amount columns start read-only. btnAdjustDMs or btnAdjustAFs unlocks
                    ' one of them for editing.
                    Me.fpFeeds.Sheets(0).Columns(1).Locked = True
                    Me.fpFeeds.Sheets(0).Columns(2).Locked = True

                    ' Resetting the button captions and flags here is what ends an edit session,
                    ' both after Save and after Cancel.
                    Me.btnAdjustDMs.Text = "Set Dry Matter Amounts"
                    Me.btnAdjustAFs.Text = "Set As-Fed Amounts"
                    Me.btnAdjustDMs.Visible = True
                    Me.btnAdjustAFs.Visible = True

                    Me.AdjustingDMs = False
                    Me.AdjustingAFs = False

                    ' Re-enables the controls that an edit session disabled, so that no edit-mode
                    ' lockout survives a redraw.
                    lstCompFeeds.Enabled = True
                    btnCreateCompFeed.Enabled = True
                    btnDeleteCompFeed.Enabled = True
                    chkFarmFeeds.Enabled = True
                    Me.nudAFAmt.Enabled = True

                    FormFunctions.ExtendFirstColumn(Me.fpFeeds, 0)

                    ' Shows a permanent horizontal scroll bar when column 4 is at least its
                    ' preferred width after the first column has been stretched.
                    If Me.fpFeeds.Sheets(0).Columns(4).Width >= Me.fpFeeds.Sheets(0).Columns(4).GetPreferredWidth Then
                        Me.fpFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
                    Else
                        Me.fpFeeds.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
                    End If
                Else
                    Me.fpFeeds.Visible = False
                    Me.lblCompLocked1.Visible = True
                    Me.btnAdjustDMs.Visible = False
                    Me.btnAdjustAFs.Visible = False
                End If
            Else
                Me.fpFeeds.Visible = False
                Me.lblCompLocked1.Visible = False
                Me.btnAdjustDMs.Visible = False
                Me.btnAdjustAFs.Visible = False
                Exit Sub
            End If

        End With

    End Sub

    ''' <summary>
    ''' Shows the composite's nutrient averages as label and value text pairs.
    ''' ComputeWeightedAverages runs first so that the properties read below are current for the
    ''' present components.
    ''' </summary>
    Public Sub FillWeightedAvgs(ByVal Comp As clsComposite)
        Dim RowNum As Integer
        Dim Width As Single
        Dim eFont As Font
        Dim CompIsLocked As Boolean = CompLocked(Comp)

        Comp.ComputeWeightedAverages()

        eFont = New Font(Settings.ProgramFont.Name, 10)
        fpWeightedAvgs.Font = eFont
        fpWeightedAvgs.VerticalScrollBarPolicy = ScrollBarPolicy.Never
        fpWeightedAvgs.HorizontalScrollBarPolicy = ScrollBarPolicy.Always
        With fpWeightedAvgs.Sheets(0)
            ' Starts with spare rows and trims them to RowNum at the end. A locked composite shows
            ' the first five nutrients; an unlocked one shows all 24.
            .Rows.Count = 100
            .Columns.Count = 2

            RowNum = 0

            .Cells(RowNum, 0).Value = "DM"
            ' Values are formatted as text with two decimals and a unit suffix. For example, a DM
            ' of 85.5 appears as "85.50 (%)". The cells therefore hold strings, not numbers.
            .Cells(RowNum, 1).Value = Format(Comp.DM, "0.00") + " (%)"
            RowNum = RowNum + 1
            .Cells(RowNum, 0).Value = "CP"
            .Cells(RowNum, 1).Value = Format(Comp.CP, "0.00") + " (%DM)"
            RowNum = RowNum + 1
            .Cells(RowNum, 0).Value = "NDF"
            .Cells(RowNum, 1).Value = Format(Comp.NDF, "0.00") + " (%DM)"
            RowNum = RowNum + 1
            .Cells(RowNum, 0).Value = "Ether Extract"
            .Cells(RowNum, 1).Value = Format(Comp.EE, "0.00") + " (%DM)"
            RowNum = RowNum + 1
            .Cells(RowNum, 0).Value = "Ash"
            .Cells(RowNum, 1).Value = Format(Comp.Ash, "0.00") + " (%DM)"
            RowNum = RowNum + 1

            If Not CompIsLocked Then
                .Cells(RowNum, 0).Value = "SP"
                .Cells(RowNum, 1).Value = Format(Comp.SP, "0.00") + " (%CP)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Lignin"
                .Cells(RowNum, 1).Value = Format(Comp.Lignin, "0.00") + " (%NDF)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Ca"
                .Cells(RowNum, 1).Value = Format(Comp.Ca, "0.00") + " (%DM)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "P"
                .Cells(RowNum, 1).Value = Format(Comp.P, "0.00") + " (%DM)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Mg"
                .Cells(RowNum, 1).Value = Format(Comp.Mg, "0.00") + " (%DM)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "K"
                .Cells(RowNum, 1).Value = Format(Comp.K, "0.00") + " (%DM)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "S"
                .Cells(RowNum, 1).Value = Format(Comp.S, "0.00") + " (%DM)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Na"
                .Cells(RowNum, 1).Value = Format(Comp.Na, "0.00") + " (%DM)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Cl"
                .Cells(RowNum, 1).Value = Format(Comp.Cl, "0.00") + " (%DM)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Fe"
                .Cells(RowNum, 1).Value = Format(Comp.Fe, "0.00") + " (ppm)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Zn"
                .Cells(RowNum, 1).Value = Format(Comp.Zn, "0.00") + " (ppm)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Cu"
                .Cells(RowNum, 1).Value = Format(Comp.Cu, "0.00") + " (ppm)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Mn"
                .Cells(RowNum, 1).Value = Format(Comp.Mn, "0.00") + " (ppm)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Se"
                .Cells(RowNum, 1).Value = Format(Comp.Se, "0.00") + " (ppm)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Co"
                .Cells(RowNum, 1).Value = Format(Comp.Co, "0.00") + " (ppm)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "I"
                .Cells(RowNum, 1).Value = Format(Comp.I, "0.00") + " (ppm)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Vit-A"
                .Cells(RowNum, 1).Value = Format(Comp.VitA, "0.00") + " (KIU/kg)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Vit-D"
                .Cells(RowNum, 1).Value = Format(Comp.VitD, "0.00") + " (KIU/kg)"
                RowNum = RowNum + 1
                .Cells(RowNum, 0).Value = "Vit-E"
                .Cells(RowNum, 1).Value = Format(Comp.VitE, "0.00") + " (IU/kg)"
                RowNum = RowNum + 1
            End If

            .Rows.Count = RowNum

        End With

        ' Splits the control's width, minus a vertical scroll bar's width, evenly between the two
        ' columns. For example, 724 pixels less a 17-pixel scroll bar gives CInt(353.5) = 354 for
        ' each column.
        Width = Me.fpWeightedAvgs.Width - SystemInformation.VerticalScrollBarWidth

        For j As Integer = 0 To 1
            Me.fpWeightedAvgs.Sheets(0).Columns(j).HorizontalAlignment = CellHorizontalAlignment.Center
            Me.fpWeightedAvgs.Sheets(0).Columns(j).Width = CInt(Width / 2)
        Next j

        Me.fpWeightedAvgs.Sheets(0).Columns(0).Locked = True
        Me.fpWeightedAvgs.Sheets(0).Columns(1).Locked = True

    End Sub

    ''' <summary>
    ''' Keeps the clicked row's feed ID in selFeedID and sets up the context-menu "Remove" item for
    ''' it. The blank spacer row and the Total row hide that item and its separator.
    ''' </summary>
    Private Sub fpFeeds_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeeds.CellClick
        Dim rowNum As Integer
        Dim colNum As Integer

        rowNum = e.Row
        colNum = e.Column

        selFeedID = fpFeeds.Sheets(0).Cells(rowNum, 0).Value


        If rowNum >= 0 Then
            If Not (selFeedID = "") And Not (selFeedID = "Total") Then
                tsmRemoveFeedID.Text = "Remove " & selFeedID & " from Composite"
                tsmRemoveFeedID.Visible = True
                tsmSep1.Visible = True
            Else
                tsmRemoveFeedID.Text = ""
                tsmRemoveFeedID.Visible = False
                tsmSep1.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Remembers the cell's value before editing starts so that EditModeOff can put it back.
    ''' </summary>
    Private Sub fpFeeds_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeeds.EditModeOn
        holdVal = fpFeeds.ActiveSheet.ActiveCell.Value
    End Sub

    ''' <summary>
    ''' Reverts any edit that is not a number or is negative. For example, typing "abc" or "-5"
    ''' restores the value held before editing.
    ''' </summary>
    Private Sub fpFeeds_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeeds.EditModeOff
        If Not IsNumeric(fpFeeds.ActiveSheet.ActiveCell.Value) Then
            fpFeeds.ActiveSheet.ActiveCell.Value = holdVal
        ElseIf fpFeeds.ActiveSheet.ActiveCell.Value < 0 Then
            fpFeeds.ActiveSheet.ActiveCell.Value = holdVal
        End If
    End Sub

    ''' <summary>
    ''' Saves edits made in the DM-amount column. Each row's DM amount becomes that component's
    ''' proportion, and the as-fed total becomes the new design amount. For example, 100 kg DM of a
    ''' 40% DM feed plus 50 kg DM of a 50% DM feed gives 250 + 100 = 350 kg as-fed.
    ''' </summary>
    Public Sub EditComposite_DMamts()
        Dim AFamt, DMamt As Single
        Dim Comp, Composite As clsComposite
        Dim Feed As clsFeed = Nothing
        Dim compFeedID As String
        Dim feedObject As clsComposite = Nothing
        Dim Is_Composite As Boolean = False
        Dim Feeds, Prop As ArrayList
        Dim Feeds2, Amts As ArrayList
        Dim FeedAmt As Single
        Dim Comp_Source, Comp_SourceID As String
        Dim TotalAF, TotalDM As Single

        TotalDM = 0
        TotalAF = 0
        Feeds2 = New ArrayList
        Prop = New ArrayList

        If Not (selComp = "") Then
            Comp = Farm.Feeds(selComp)
            ' Rows.Count - 3 stops before the blank spacer row and the Total row that
            ' SetUpCompFeedsGrid adds. Each component is found again by the ID in column 0.
            For i As Integer = 0 To fpFeeds.Sheets(0).Rows.Count - 3
                If TypeOf (Comp.Feeds(fpFeeds.Sheets(0).Cells(i, 0).Value)) Is clsFeed Then
                    Feed = Comp.Feeds(fpFeeds.Sheets(0).Cells(i, 0).Value)
                    Feeds2.Add(Feed)
                    Is_Composite = False
                ElseIf TypeOf (Comp.Feeds(fpFeeds.Sheets(0).Cells(i, 0).Value)) Is clsComposite Then
                    feedObject = Comp.Feeds(fpFeeds.Sheets(0).Cells(i, 0).Value)
                    Feeds2.Add(feedObject)
                    Is_Composite = True
                End If
                FeedAmt = fpFeeds.Sheets(0).Cells(i, 1).Value
                Prop.Add(FeedAmt)

                If Not Is_Composite Then
                    ' Converts the DM amount back to as-fed by dividing by the component's DM
                    ' fraction.
                    AFamt = FeedAmt / (Feed.DM / 100)
                Else
                    AFamt = FeedAmt / (feedObject.DM / 100)
                End If

                TotalDM = TotalDM + FeedAmt
                TotalAF = TotalAF + AFamt

            Next

            Comp_Source = GetSource(selComp)
            Comp_SourceID = GetSourceID(selComp)
            compFeedID = GetFeedName(selComp)
            ' Writes the new proportions to the farm composite. Comp is the same farm entry, so
            ' the redraws below read the updated components.
            EditComposite(Comp_Source, Comp_SourceID, compFeedID, Feeds2, Prop)
            Me.DeltaAFamt = True
            Me.Design_AFamt = TotalAF
            ' Assigning the up-down value raises ValueChanged. Because SettingUp is False at this
            ' point, that handler also rebuilds the grid from the new design amount.
            Me.nudAFAmt.Value = CDec(Design_AFamt)
            SetUpCompFeedsGrid(Comp)
            FillWeightedAvgs(Comp)
        End If

    End Sub

    ''' <summary>
    ''' As-fed counterpart of EditComposite_DMamts. It reads column 2 but still passes DM amounts to
    ''' EditComposite. For example, 250 kg as-fed at 40% DM is passed as 100.
    ''' </summary>
    Public Sub EditComposite_AFamts()
        Dim AFamt, DMamt As Single
        Dim Comp, Composite As clsComposite
        Dim Feed As clsFeed = Nothing
        Dim compFeedID As String
        Dim feedObject As clsComposite = Nothing
        Dim Is_Composite As Boolean = False
        Dim Feeds, Prop As ArrayList
        Dim Feeds2, Amts As ArrayList
        Dim FeedAmt As Single
        Dim Comp_Source, Comp_SourceID As String
        Dim TotalAF, TotalDM As Single

        TotalDM = 0
        TotalAF = 0
        Feeds2 = New ArrayList
        Prop = New ArrayList

        If Not (selComp = "") Then
            Comp = Farm.Feeds(selComp)
            For i As Integer = 0 To fpFeeds.Sheets(0).Rows.Count - 3
                If TypeOf (Comp.Feeds(fpFeeds.Sheets(0).Cells(i, 0).Value)) Is clsFeed Then
                    Feed = Comp.Feeds(fpFeeds.Sheets(0).Cells(i, 0).Value)
                    Feeds2.Add(Feed)
                    Is_Composite = False
                ElseIf TypeOf (Comp.Feeds(fpFeeds.Sheets(0).Cells(i, 0).Value)) Is clsComposite Then
                    feedObject = Comp.Feeds(fpFeeds.Sheets(0).Cells(i, 0).Value)
                    Feeds2.Add(feedObject)
                    Is_Composite = True
                End If
                ' The as-fed amount is turned into a DM amount, so EditComposite receives
                ' proportions on the same DM basis whichever column was edited.
                AFamt = fpFeeds.Sheets(0).Cells(i, 2).Value

                If Not Is_Composite Then
                    FeedAmt = AFamt * (Feed.DM / 100)
                Else
                    FeedAmt = AFamt * (feedObject.DM / 100)
                End If

                Prop.Add(FeedAmt)

                TotalDM = TotalDM + FeedAmt
                TotalAF = TotalAF + AFamt
            Next

            Comp_Source = GetSource(selComp)
            Comp_SourceID = GetSourceID(selComp)
            compFeedID = GetFeedName(selComp)
            EditComposite(Comp_Source, Comp_SourceID, compFeedID, Feeds2, Prop)
            Me.DeltaAFamt = True
            Me.Design_AFamt = TotalAF
            Me.nudAFAmt.Value = CDec(Design_AFamt)
            SetUpCompFeedsGrid(Comp)
            FillWeightedAvgs(Comp)
        End If

    End Sub

    ''' <summary>
    ''' ItemCheck fires before the box changes state, so e.NewValue is the state the user is moving
    ''' to. The composite is rebuilt from its current components plus or minus the clicked feed.
    ''' </summary>
    Private Sub chkFarmFeeds_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkFarmFeeds.ItemCheck
        If SettingUp Then Exit Sub
        If selComp = "" Then Exit Sub

        Dim Comp As clsComposite = New clsComposite(Farm.Feeds(selComp))
        Dim FeedID As String = CStr(chkFarmFeeds.Items(e.Index))

        Dim Is_Composite As Boolean

        Dim compFeedID As String
        Dim Feeds, Prop As ArrayList
        Dim Feeds2, Amts As ArrayList
        Dim FeedAmt As Single

        ' Passed to Decompose as the total that the current component proportions are expressed
        ' against.
        Dim TotalAmt As Single = 100

        Dim Comp_Source, Comp_SourceID As String

        Is_Composite = False

        If e.NewValue = CheckState.Checked Then
            Feeds2 = New ArrayList
            Prop = New ArrayList
            Comp.Decompose(TotalAmt, Feeds2, Prop)

            If TypeOf (Farm.Feeds(FeedID)) Is clsFeed Then
                Dim Feed As clsFeed = New clsFeed(CType(Farm.Feeds(FeedID), clsFeed))
                Feeds2.Add(Feed)
                ' A feed added to an empty composite gets 100 so that it makes up the whole blend.
                ' A feed added beside existing components starts at 0, to be set later with the
                ' amount buttons.
                If Feeds2.Count = 1 Then
                    Prop.Add(100)
                Else
                    Prop.Add(0)
                End If
            ElseIf TypeOf (Farm.Feeds(FeedID)) Is clsComposite Then
                Dim newComp As clsComposite = New clsComposite(Farm.Feeds(FeedID))
                Feeds2.Add(newComp)
                If Feeds2.Count = 1 Then
                    Prop.Add(100)
                Else
                    Prop.Add(0)
                End If
            End If

            Comp_Source = GetSource(selComp)
            Comp_SourceID = GetSourceID(selComp)
            compFeedID = GetFeedName(selComp)
            EditComposite(Comp_Source, Comp_SourceID, compFeedID, Feeds2, Prop)
        Else
            Feeds = New ArrayList
            Prop = New ArrayList

            Comp.Decompose(TotalAmt, Feeds, Prop)
            ' Removes the first component whose ID matches the unticked feed, keeping Feeds and
            ' Prop aligned by index. The other proportions are passed on exactly as Decompose
            ' returned them.
            If Feeds.Count > 0 Then
                For i As Integer = 0 To Feeds.Count - 1
                    If TypeOf (Feeds(i)) Is clsFeed Then
                        If CType(Feeds(i), clsFeed).ID = FeedID Then
                            Feeds.RemoveAt(i)
                            Prop.RemoveAt(i)
                            Exit For
                        End If
                    ElseIf TypeOf (Feeds(i)) Is clsComposite Then
                        If CType(Feeds(i), clsComposite).ID = FeedID Then
                            Feeds.RemoveAt(i)
                            Prop.RemoveAt(i)
                            Exit For
                        End If
                    End If
                Next i
            End If

            Comp_Source = GetSource(selComp)
            Comp_SourceID = GetSourceID(selComp)
            compFeedID = GetFeedName(selComp)
            EditComposite(Comp_Source, Comp_SourceID, compFeedID, Feeds, Prop)

        End If

        ' ResetFeedsList is False because the checklist already shows the user's change;
        ' rebuilding it here would clear the pending check.
        SetUpComposite(selComp, False)
    End Sub

    ''' <summary>
    ''' Asks for a name, checks it, and adds an empty composite to the farm. The other open forms
    ''' are then refreshed and this dialog is reloaded with the new composite selected.
    ''' </summary>
    Private Sub btnCreateCompFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateCompFeed.Click
        Dim compFeedID As String
        Dim FeedID As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim i As Integer
        Dim Comp As clsComposite
        Dim feedIDTable As New Hashtable
        Dim IDfound As Boolean
        Dim ErrorMsg As String
        Dim TotalAmt As Single = 0
        Dim Feeds, Prop As ArrayList

        ErrorMsg = ""

        FeedID = InputBox("Enter the name of this new composite feed:", "Create New Composite", "")
        ' A blank or cancelled input box leaves everything unchanged.
        If Trim(FeedID) = "" Then Exit Sub

        ' The name typed is compared with the names of the farm's feeds and composites.
        For i = 0 To Farm.Feeds.Count - 1
            If Farm.Feeds(i).Name = FeedID Then IDfound = True
        Next
        If IDfound Then
            ErrorMsg = "A composite with this name already exists.  Please try again."
            MsgBox(ErrorMsg, MsgBoxStyle.Information, "Invalid Composite Name")
            Exit Sub
        End If

        If Not checkAlphaNumeric(FeedID, True) Then
            ErrorMsg = "Feed names must contain at least one letter, and can only contain letters, numbers, and the underscore (_) character." + "Please select another."
            MsgBox(ErrorMsg, MsgBoxStyle.Information, "Invalid Composite Name")
            Exit Sub
        End If

        FeedSource = Settings.UserID
        i = 1
        IDfound = False
        ' The source ID is "C" followed by two-digit day, hour and minute; for example, the 5th at
        ' 14:07 gives "C051407". While the user library holds that ID for this source, the count i
        ' from 2 on is added, as in "C0514072". The list key joins name, source and ID with hyphens.
        While Not IDfound
            FeedSourceID = "C" & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00") & If(i > 1, CStr(i), "")
            If Not (FeedSourceAndIDPresentInLibrary(UserFeedLibPathName, FeedLibrariesPwd, FeedSource, FeedSourceID)) Then
                IDfound = True
            Else
                i = i + 1
            End If
        End While

        compFeedID = FeedID & "-" & FeedSource & "-" & FeedSourceID

        Comp = New clsComposite(FeedSource, FeedSourceID, FeedID)
        AddFeedToFarm(Comp)

        If Not FeedsForm Is Nothing Then
            FeedsForm.SetUp()
        End If
        If Not RecipesForm Is Nothing Then
            RecipesForm.SetUp("")
        End If
        ' SetUp receives the full hyphenated key so that the new entry is selected in the
        ' composite list.
        SetUp(compFeedID)

    End Sub

    ''' <summary>
    ''' Deletes the selected composite after a confirmation, unless a recipe uses it. In that case
    ''' the recipes are listed and nothing is removed.
    ''' </summary>
    Private Sub btnDeleteCompFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCompFeed.Click

        Dim i As Integer
        Dim msg As String
        Dim ans As MsgBoxResult
        Dim InUse As Boolean = False
        Dim InRecipeList As String = ""
        Dim Removers() As Char
        Dim compFeedID, Feedsource, FeedSourceID As String

        msg = "Are you sure you wish to delete Composite: " & selComp & "?" & vbCrLf & vbCrLf & "This action is NOT recoverable."
        ans = MsgBox(msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel, "Confirm Composite Delete")

        If ans = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        If Farm.Recipes.Count > 0 Then
            For i = 0 To Farm.Recipes.Count - 1
                If Farm.Recipes(i).ContainsFeed(selComp) Then
                    InUse = True
                    InRecipeList = InRecipeList & Farm.Recipes(i).Name & ", "
                End If
            Next i
        End If

        If InUse Then
            Removers = New Char() {","c, " "c}
            ' Strips the trailing ", " left by the loop. For example, "Lactating, Dry, " becomes
            ' "Lactating, Dry".
            InRecipeList = InRecipeList.TrimEnd(Removers)
            msg = "This composite feed is currently included in the following recipes: " & InRecipeList & "." & vbCrLf & vbCrLf & "Please remove them from these recipes and try again."
            MsgBox(msg, MsgBoxStyle.Information, "Cannot Delete Composite")
            Exit Sub
        End If

        Feedsource = GetSource(selComp)
        FeedSourceID = GetSourceID(selComp)
        compFeedID = GetFeedName(selComp)
        DeleteFeed(Feedsource, FeedSourceID, compFeedID)
        ' Reloads the list after the deletion and selects the first remaining composite, if there
        ' is one.
        SetUp()

    End Sub


    ''' <summary>
    ''' Copies the selected composite into the user feed library after warning that a library feed
    ''' with the same ID will have its components replaced.
    ''' </summary>
    Private Sub btnTransferToUFL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferToUFL.Click
        Dim ErrorMsg As String
        Dim ans As MsgBoxResult
        Dim FeedSource, FeedSourceID, FeedID, compFeedID As String

        If selComp = "" Then Exit Sub

        FeedSource = GetSource(selComp)
        FeedSourceID = GetSourceID(selComp)
        compFeedID = GetFeedName(selComp)
        FeedID = GetFeedID(compFeedID, FeedSource, FeedSourceID)

        ErrorMsg = "NOTE:  If a feed with the same Feed-ID" & ": " & FeedID & "  already exists in the UFL, its components will be replaced with those of the version you are transferring." & vbCrLf & vbCrLf & "Do you wish to continue?"
        ans = MsgBox(ErrorMsg, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel, "Confirm Feed Transfer")

        If ans = MsgBoxResult.Ok Then

            ' The button stays disabled during the transfer so it cannot be started twice. Finally
            ' re-enables it whether the transfer succeeds or throws.
            Me.btnTransferToUFL.Enabled = False

            Try

                TransferFarmFeedToUFL(FeedSource, FeedSourceID, compFeedID)
                MsgBox("Transfer Complete", MsgBoxStyle.OkOnly, "Transfer Composite To User Feed Library")

            Catch ex As Exception
                MsgBox(ex.Message)

            Finally
                Me.btnTransferToUFL.Enabled = True

            End Try

        End If
    End Sub


    ''' <summary>
    ''' Refreshes the feeds and recipes forms, if they are open, so they show any composites added,
    ''' edited or deleted here. It then clears the shared CompositesForm reference to this dialog.
    ''' </summary>
    Private Sub frmCompositeFeeds_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Not CNCPSv65.FeedsForm Is Nothing Then
            CNCPSv65.FeedsForm.SetUp()
        End If

        If Not RecipesForm Is Nothing Then
            RecipesForm.SetUp("")
        End If

        Try
            CompositesForm = Nothing
        Catch ex As Exception
            ' Do nothing
        End Try

    End Sub

    ''' <summary>
    ''' Prints the weighted-averages sheet without headers, grid or border, with the composite ID as
    ''' the page header, after the print dialog.
    ''' </summary>
    Private Sub tsmPrintWAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintWAs.Click
        Dim PrintInfo As FarPoint.Win.Spread.PrintInfo

        PrintInfo = New FarPoint.Win.Spread.PrintInfo

        With PrintInfo
            .Header = "Weighted Averages for Composite:  " + Me.selComp
            .Margin.Top = 50
            .ShowColumnHeaders = False
            .ShowRowHeaders = False
            .ShowBorder = False
            .ShowGrid = False
            .ShowPrintDialog = True
        End With

        Me.fpWeightedAvgs.Sheets(0).PrintInfo = PrintInfo
        Me.fpWeightedAvgs.PrintSheet(0)

    End Sub

    ''' <summary>
    ''' Prints the component grid with its column headers and grid lines, using a header that gives
    ''' the composite and the current design amount in the current units.
    ''' </summary>
    Private Sub tsmPrintComposite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintComposite.Click
        Dim PrintInfo As FarPoint.Win.Spread.PrintInfo

        Dim sUnits As String
        Dim headerStr As String

        PrintInfo = New FarPoint.Win.Spread.PrintInfo

        If Settings.Metric Then sUnits = " kg As-Fed)" Else sUnits = " lbs As-Fed)"
        headerStr = "Composite Definition for:  " & selComp & " (Design Amount" & Format(Design_AFamt, "0") & sUnits


        With PrintInfo
            .Header = headerStr
            .Margin.Top = 50
            .ShowColumnHeaders = True
            .ShowRowHeaders = False
            .ShowBorder = True
            .ShowGrid = True
            .ShowPrintDialog = True
        End With

        Me.fpFeeds.Sheets(0).PrintInfo = PrintInfo
        Me.fpFeeds.PrintSheet(0)

    End Sub


    ''' <summary>
    ''' Three-way button. If the DM amounts are being edited, it saves. If the sibling as-fed button
    ''' turned it into "Cancel", it discards the grid edits by redrawing from the farm. Otherwise it
    ''' starts a DM edit.
    ''' </summary>
    Private Sub btnAdjustDMs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustDMs.Click
        If Not Me.AdjustingDMs Then

            If btnAdjustDMs.Text = "Cancel" Then    ' Cancels editing without making changes to feed
                SetUpCompFeedsGrid(selComp)
            Else

                ' Opens the DM column for editing and disables everything that could switch
                ' composites or change components mid-edit. The as-fed button becomes "Cancel".
                Me.fpFeeds.Sheets(0).Columns(1).Locked = False

                btnAdjustAFs.Text = "Cancel"
                lstCompFeeds.Enabled = False
                btnCreateCompFeed.Enabled = False
                btnDeleteCompFeed.Enabled = False
                chkFarmFeeds.Enabled = False
                Me.nudAFAmt.Enabled = False

                btnAdjustDMs.Text = "Save Changes"
                Me.fpFeeds.Sheets(0).SetActiveCell(0, 1)
                Me.fpFeeds.Focus()

                Me.AdjustingDMs = True
            End If

        Else        ' Click SAVE
            ' Saving rebuilds the grid, which unlocks the list and buttons and restores both
            ' captions.
            EditComposite_DMamts()

        End If

    End Sub

    ''' <summary>
    ''' Mirror of btnAdjustDMs_Click for the as-fed column. While this session is open, the DM
    ''' button acts as "Cancel".
    ''' </summary>
    Private Sub btnAdjustAFs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustAFs.Click
        If Not Me.AdjustingAFs Then

            If btnAdjustAFs.Text = "Cancel" Then
                SetUpCompFeedsGrid(selComp)
            Else

                Me.fpFeeds.Sheets(0).Columns(2).Locked = False

                btnAdjustDMs.Text = "Cancel"
                lstCompFeeds.Enabled = False
                btnCreateCompFeed.Enabled = False
                btnDeleteCompFeed.Enabled = False
                chkFarmFeeds.Enabled = False
                Me.nudAFAmt.Enabled = False

                btnAdjustAFs.Text = "Save Changes"
                Me.fpFeeds.Sheets(0).SetActiveCell(0, 2)
                Me.fpFeeds.Focus()

                Me.AdjustingAFs = True
            End If

        Else        ' Click SAVE
            EditComposite_AFamts()

        End If
    End Sub


    ''' <summary>
    ''' ID in column 0 of the last clicked grid row, set by fpFeeds_CellClick and read by the
    ''' context-menu remove command.
    ''' </summary>
    Private selFeedID As String = ""
    ''' <summary>
    ''' Removes selFeedID from the selected composite's component list, writes the shortened list
    ''' back, and redraws everything. The checklist is rebuilt so the removed feed's box is no
    ''' longer ticked.
    ''' </summary>
    Private Sub tsmRemoveFeedID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmRemoveFeedID.Click
        Dim Comp As clsComposite
        Dim i As Integer
        Dim feedID As String
        Dim Feeds, Prop As ArrayList
        Dim Feeds2, Amts As ArrayList
        Dim FeedAmt As Single
        Dim Comp_Source, Comp_SourceID As String

        If selFeedID = "" Then Exit Sub

        Comp = New clsComposite(Farm.Feeds(selComp))

        Feeds2 = New ArrayList
        Prop = New ArrayList

        Dim TotalAmt As Single = 100
        Comp.Decompose(TotalAmt, Feeds2, Prop)

        If Feeds2.Count > 0 Then
            For i = 0 To Feeds2.Count - 1
                If TypeOf (Feeds2(i)) Is clsFeed Then
                    If CType(Feeds2(i), clsFeed).ID = selFeedID Then
                        Feeds2.RemoveAt(i)
                        Prop.RemoveAt(i)
                        Exit For
                    End If
                ElseIf TypeOf (Feeds2(i)) Is clsComposite Then
                    If CType(Feeds2(i), clsComposite).ID = selFeedID Then
                        Feeds2.RemoveAt(i)
                        Prop.RemoveAt(i)
                        Exit For
                    End If
                End If
            Next i
        End If

        Comp_Source = GetSource(selComp)
        Comp_SourceID = GetSourceID(selComp)
        feedID = GetFeedName(selComp)
        EditComposite(Comp_Source, Comp_SourceID, feedID, Feeds2, Prop)

        SetUpComposite(selComp, True)

    End Sub

    ''' <summary>
    ''' Changing the design amount rescales the grid's amounts but not the composite's percentages.
    ''' For example, a 25% component shows 250 at a design amount of 1000 and 500 at 2000.
    ''' </summary>
    Private Sub nudAFAmt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAFAmt.ValueChanged
        If SettingUp Then Exit Sub

        Design_AFamt = nudAFAmt.Value
        SetUpCompFeedsGrid(selComp)
    End Sub

End Class
