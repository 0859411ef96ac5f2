Imports CNCPS_Class_Library

''' <summary>
''' Column 0 of both grids is the original ration and column i is optimizer solution i - 1, so every
''' grid column maps to a list index by subtracting one. SetUp must be called after construction; it
''' fills C, Opt and a default selection and then builds both grids. The Accept button writes the
''' chosen amounts back to the farm recipe and to the cattle groups that use it.
''' </summary>
Public Class frmOptResults

    ''' <summary>
    ''' Chooses whether feed amounts in the rations grid show dry matter or as-fed values; the radio
    ''' handlers set it and rebuild the grids. Cost totals always use as-fed amounts, whatever this
    ''' is set to.
    ''' </summary>
    Private DM_Basis As Boolean = True
    ''' <summary>
    ''' Built in SetUp from the group passed in. GetResults assigns recipes to new objects built
    ''' from it, not to this field.
    ''' </summary>
    Private C As clsCattle
    ''' <summary>
    ''' Holds the original ration, recipe and total DM, plus the lists OptRations, OptRecipes,
    ''' OptTotalDMFed, OptRationStatus and OptRationConstraintsViolated. This form indexes all of
    ''' those lists with the same solution number, starting at 0.
    ''' </summary>
    Private Opt As clsOptimizer

    ''' <summary>
    ''' True from the constructor until SetUp runs. SetUpRations and SetUpResults exit at once while
    ''' it is set, because InitializeComponent sets radDM.Checked and so raises CheckedChanged
    ''' before Opt exists.
    ''' </summary>
    Private CreatingForm As Boolean
    ''' <summary>
    ''' Set by the MouseDown handlers and read by the CellClick handlers to tell a right click
    ''' (describe the solution) from a left click (toggle the selection). The CellClick handlers
    ''' rely on MouseDown running first and reset the flag after each click.
    ''' </summary>
    Private rtMouseBtn As Boolean = False
    ''' <summary>
    ''' Index of the chosen solution in the optimizer lists, or -1 for none; its grid column is
    ''' selRecipe + 1. It survives grid rebuilds, so switching the basis keeps the highlight.
    ''' </summary>
    Private selRecipe As Integer = -1

    Sub New()
        ' Set before InitializeComponent so that events raised while the designer code runs don't
        ' build the grids.
        CreatingForm = True
        InitializeComponent()
    End Sub
    'Could be used for live results of selected cattle group later.
    Sub SetUp(ByVal _C As clsCattle, ByVal _Opt As clsOptimizer)

        Dim i As Integer

        ' Cleared first so that the setup calls at the end of this method are allowed to build the
        ' grids.
        CreatingForm = False
        If Not IsNothing(_C) Then
            ' A new clsCattle is built from the group passed in, rather than holding the caller's
            ' reference in C.
            C = New clsCattle(_C, "N/A")
        Else
            Me.Close()
        End If
        If Not IsNothing(_Opt) Then
            Opt = _Opt
        Else
            Me.Close()
        End If

        'Set up recipe choice for removal by user
        If Opt.OptRations.Count > 0 Then
            ' Picks the first solution whose status is "OK" as the default selection, and the Exit
            ' For stops at that match. If none matches, SetUpRations later falls back to the first
            ' "PERFECT" solution. For example, statuses {"SAFE","OK","OK"} give selRecipe 1, which
            ' highlights grid column 2.
            For i = 0 To Opt.OptRations.Count - 1
                If CStr(Opt.OptRationStatus(i)) = "OK" Then
                    If selRecipe < 0 Then
                        selRecipe = i
                        Exit For
                    End If
                End If
            Next
        End If

        'Size form and display info.
        SetUpRations()
        ' SetUpRations runs first and caps its height at fpResults' current height, before
        ' SetUpResults resizes that grid.
        SetUpResults()

    End Sub
    ''' <summary>
    ''' Builds the feed amount grid with one column per ration and the feed rows in optimizer feed
    ''' order, followed by a spacer row and a total cost row. It colours each solution column by
    ''' status and highlights the current selection.
    ''' </summary>
    Public Sub SetUpRations()

        Dim i As Integer
        Dim j As Integer
        Dim totalCost As Single
        Dim numRows As Integer = 0
        Dim vh As Integer
        Dim gct As New FarPoint.Win.Spread.CellType.GeneralCellType

        ' Guard against the CheckedChanged call raised during construction.
        If CreatingForm = True Then Exit Sub

        'Make sure all cells have the same font type for easier sizing
        gct.WordWrap = False

        Dim Sheet As FarPoint.Win.Spread.SheetView

        ' Column 0 reads its amounts from a new clsRation built from the original ration, while
        ' columns 1 and up read the optimizer's rations directly.
        Dim R As New clsRation(Opt.orgRation)

        Sheet = fpRations.Sheets(0)

        'Set the appearance of the headers
        Sheet.ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
        Sheet.RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke


        'Populate the amounts
        Sheet.Columns.Count = 1 + Opt.OptRations.Count
        ' One row per feed plus a blank spacer row and the total cost row; these last two match
        ' the two frozen trailing rows set in the designer. For example, 6 feeds give 8 rows, with
        ' rows 6 and 7 being the spacer and the cost.
        Sheet.Rows.Count = R.Feeds.Count + 2


        ' Runs one pass more than the number of solutions because column 0 is the original ration.
        ' With 3 solutions, i goes from 0 to 3 and the columns are labelled Original, Opt #1, Opt
        ' #2 and Opt #3.
        For i = 0 To Opt.OptRations.Count

            'Populate the column header
            If i = 0 Then
                Sheet.ColumnHeader.Columns(0).Label = "Original"
            Else
                Sheet.ColumnHeader.Columns(i).Label = "Opt #" & i
            End If

            'Populate the row headers and rations
            totalCost = 0
            numRows = 0
            ' Rows follow the order of Opt.FCs, and each feed is looked up by FeedID in the
            ' ration, so every column lists the same feeds on the same rows.
            For j = 0 To Opt.FCs.Count - 1
                Sheet.RowHeader.Rows(j).Label = Opt.FCs(j).FeedID

                'Set the cell type for the row headers
                Sheet.RowHeader.Rows(j).CellType = gct

                'Set the cell type for the feed amounts
                Sheet.Cells(j, i).CellType = CNCPS_Main.Decimal3Cell
                Sheet.Rows(j).Locked = False

                'Add data
                If i = 0 Then

                    If DM_Basis Then
                        Sheet.Cells(j, 0).Value = ConversionFunctions.DisplayWeight(R.DMFed(Opt.FCs(j).FeedID))
                    Else
                        Sheet.Cells(j, 0).Value = ConversionFunctions.DisplayWeight(R.AsFed(Opt.FCs(j).FeedID))
                    End If
                    ' Cost is per 1000 units of as-fed weight, so it is scaled before multiplying:
                    ' a feed costing 250 fed at 12 as-fed adds 250 / 1000 * 12 = 3.00 to the
                    ' column total.
                    totalCost = totalCost + Opt.FCs(j).Cost / 1000 * R.AsFed(Opt.FCs(j).FeedID)

                Else

                    If DM_Basis Then
                        ' OptRations holds untyped entries that are cast to clsRation; column i
                        ' reads solution i - 1.
                        Sheet.Cells(j, i).Value = ConversionFunctions.DisplayWeight(CType(Opt.OptRations(i - 1), clsRation).DMFed(Opt.FCs(j).FeedID))
                    Else
                        Sheet.Cells(j, i).Value = ConversionFunctions.DisplayWeight(CType(Opt.OptRations(i - 1), clsRation).AsFed(Opt.FCs(j).FeedID))
                    End If
                    totalCost = totalCost + Opt.FCs(j).Cost / 1000 * CType(Opt.OptRations(i - 1), clsRation).AsFed(Opt.FCs(j).FeedID)
                End If

                Sheet.Rows(j).Locked = True
                numRows = numRows + 1
            Next j

            'Add blank row and cost row
            Sheet.RowHeader.Rows(numRows).Label = " " 'Blank row
            Sheet.Rows(numRows).Locked = True
            ' numRows now points at the cost row, one past the spacer.
            numRows = numRows + 1

            'Add cost row
            If i = 0 Then
                Sheet.RowHeader.Rows(numRows).Label = "Total Cost"
                ' The cell shows the configured currency units string followed by the total to two
                ' decimals, so a total of 12.346 shows as 12.35 after it.
                Sheet.Cells(numRows, 0).Value = String.Concat(CNCPS_Main.Settings.CurrencyUnits, Format(totalCost, "0.00"))
                Sheet.Rows(numRows).Locked = True
            Else
                ' Only the first pass sets the row label; solution columns just fill their own
                ' cost cell.
                Sheet.Cells(numRows, i).Value = String.Concat(CNCPS_Main.Settings.CurrencyUnits, Format(totalCost, "0.00"))
                Sheet.Rows(numRows).Locked = True
            End If

            'Color column text
            If i > 0 Then
                If CStr(Opt.OptRationStatus(i - 1)) = "PERFECT" Then
                    'Leave column text color normal for Perfect solutions
                    Sheet.Columns(i).ForeColor = Color.Black
                    ' If SetUp found no "OK" solution, the first "PERFECT" column becomes the
                    ' selection. Later perfect columns leave it unchanged because selRecipe is no
                    ' longer negative.
                    If selRecipe < 0 Then selRecipe = i - 1
                ElseIf CStr(Opt.OptRationStatus(i - 1)) = "SAFE" Then
                    'Make column text color blue for Safe solutions
                    Sheet.Columns(i).ForeColor = Color.Blue
                Else
                    'Make column text color red for Unsafe solutions
                    Sheet.Columns(i).ForeColor = Color.Red
                End If
            End If

            'Highlight Selected Recipe
            If Not selRecipe < 0 Then   ' a selection has been made
                ' With no selection, neither colour is set, so columns keep whatever back colour
                ' they already had.
                If i = selRecipe + 1 Then   ' the current column is the previously selected one
                    Sheet.Columns(i).BackColor = Color.LightYellow
                Else
                    Sheet.Columns(i).BackColor = Color.White
                End If
            End If

            ' Keeps the Original column in view while scrolling across solutions; it is set on
            ' every pass with the same value.
            Sheet.FrozenColumnCount = 1

        Next i
        For j = 0 To Sheet.Columns.Count - 1
            ' Widths are set after all columns are filled, so each preferred width reflects the
            ' widest value in that column.
            Sheet.Columns(j).Width = Sheet.Columns(j).GetPreferredWidth
            Sheet.Columns(j).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Next
        ' Adds 5 pixels of padding beyond the widest feed ID.
        Sheet.RowHeader.Columns(0).Width = Sheet.RowHeader.Columns(0).GetPreferredWidth + 5

        'Size spreadsheet
        vh = CInt(1.1 * (Sheet.RowHeader.Rows(0).Height + Sheet.Rows(0).Height * Sheet.Rows.Count))
        Sheet = Nothing
        ' The height is the first header row plus all rows, enlarged by 10 percent and capped at
        ' the results grid height. For example, a 20 pixel header and eight 20 pixel rows give 1.1
        ' * (20 + 160) = 198.
        fpRations.Height = Math.Min(vh, fpResults.Height)
        FormFunctions.ExtendLastColumn(fpRations, 0)

    End Sub

    ''' <summary>
    ''' Builds the results grid. Row labels are chosen by animal type, then each column is filled
    ''' with the list that GetResults returns for the original recipe or for one optimizer recipe.
    ''' </summary>
    Public Sub SetUpResults()
        Dim Sheet As FarPoint.Win.Spread.SheetView
        Dim i, j As Integer
        Dim gct As New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim items As ArrayList
        Dim RowLabels As New ArrayList

        If CreatingForm = True Then Exit Sub
        'Make sure all cells have the same font type for easier sizing
        gct.WordWrap = False

        If Not IsNothing(C) Then

            ' These labels are positional: GetResults adds its values in exactly this order with
            ' the same animal-type branches. Adding, removing or reordering a row here needs the
            ' same change there, or values land beside the wrong labels.
            RowLabels.Add("Inputted DMI")
            RowLabels.Add("Predicted DMI")
            RowLabels.Add("Inputted/Predicted_DMI")
            RowLabels.Add("ME (%Rqd)")
            RowLabels.Add("MP (%Rqd)")
            ' Both lactating types add five rows, "Dry Cow" adds two and every other type adds
            ' four. With the five rows above and fifty-five below, the sheet has 65, 62 or 64
            ' rows.
            Select Case C.AnimalType
                Case "Lactating Dairy Cow"
                    RowLabels.Add("Inputted Milk")
                    RowLabels.Add("ME Allowable Milk")
                    RowLabels.Add("MP Allowable Milk")
                    RowLabels.Add("ME Allowable Milk/DMI")
                    RowLabels.Add("MP Allowable Milk/DMI")
                Case "Lactating Beef Cow"
                    RowLabels.Add("Inputted Milk")
                    RowLabels.Add("ME Allowable Milk")
                    RowLabels.Add("MP Allowable Milk")
                    RowLabels.Add("ME Allowable Milk/DMI")
                    RowLabels.Add("MP Allowable Milk/DMI")
                Case "Dry Cow"
                    RowLabels.Add("ME Allowable Gain")
                    RowLabels.Add("MP Allowable Gain")
                Case Else
                    RowLabels.Add("ME Allowable Gain")
                    RowLabels.Add("MP Allowable Gain")
                    RowLabels.Add("DMI/ME Allowable Gain")
                    RowLabels.Add("DMI/MP Allowable Gain")
            End Select
            RowLabels.Add("peNDF (%DM)")
            RowLabels.Add("aNDFom (%DM)")
            RowLabels.Add("NFC (%DM)")
            RowLabels.Add("Starch (%DM)")
            RowLabels.Add("Sugar (%DM)")
            RowLabels.Add("Forage (%DM)")
            RowLabels.Add("EE (%DM)")
            RowLabels.Add("Pept (%Rqd)")
            RowLabels.Add("Rumen-N (%Rqd)")
            RowLabels.Add("Met (%Rqd)")
            RowLabels.Add("Lys (%Rqd)")
            RowLabels.Add("Ca (%Rqd)")
            RowLabels.Add("P (%Rqd)")
            RowLabels.Add("Days to Change BCS")
            RowLabels.Add("Diet CP (%DM)")
            RowLabels.Add("Diet RUP (%DM)")
            RowLabels.Add("Forage NDF (%DM)")
            RowLabels.Add("Forage NDF (%BW)")
            RowLabels.Add("Forage NDF (%NDF)")
            RowLabels.Add("NDF (%BW)")
            RowLabels.Add("Bacterial MP (% Total MP)")
            RowLabels.Add("Ca Balance (g/day)")
            RowLabels.Add("P Balance (g/day)")
            RowLabels.Add("Mg Balance (g/day)")
            RowLabels.Add("K Balance (g/day)")
            RowLabels.Add("S Balance (g/day)")
            RowLabels.Add("Na Balance (g/day)")
            RowLabels.Add("Cl Balance (g/day)")
            RowLabels.Add("Fe Balance (g/day)")
            RowLabels.Add("Zn Balance (g/day)")
            RowLabels.Add("Cu Balance (g/day)")
            RowLabels.Add("Mn Balance (g/day)")
            RowLabels.Add("Se Balance (g/day)")
            RowLabels.Add("Co Balance (g/day)")
            RowLabels.Add("I Balance (g/day)")
            RowLabels.Add("Vit-A Balance (g/day)")
            RowLabels.Add("Vit-D Balance (g/day)")
            RowLabels.Add("Vit-E Balance (g/day)")
            RowLabels.Add("Ca (%DM)")
            RowLabels.Add("P (%DM)")
            RowLabels.Add("Mg (%DM)")
            RowLabels.Add("K (%DM)")
            RowLabels.Add("S (%DM)")
            RowLabels.Add("Na (%DM)")
            RowLabels.Add("Cl (%DM)")
            RowLabels.Add("Fe (ppm)")
            RowLabels.Add("Zn (ppm)")
            RowLabels.Add("Cu (ppm)")
            RowLabels.Add("Mn (ppm)")
            RowLabels.Add("Se (ppm)")
            RowLabels.Add("Co (ppm)")
            RowLabels.Add("I (ppm)")
            RowLabels.Add("Vit-A (KIU)")
            RowLabels.Add("Vit-D (KIU)")
            RowLabels.Add("Vit-E (IU)")

            ' The row count is taken from the label list, so the loops below cover exactly these
            ' rows.
            fpResults.Sheets(0).Rows.Count = RowLabels.Count
        End If

        Sheet = fpResults.Sheets(0)

        'Set the appearance of the headers
        Sheet.ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
        Sheet.RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
        Sheet.SheetCornerStyle.BackColor = Color.WhiteSmoke

        'Populate the amounts
        Sheet.Columns.Count = 1 + Opt.OptRations.Count

        'Add Row Headers
        For i = 0 To Sheet.Rows.Count - 1
            Sheet.RowHeader.Rows(i).CellType = gct
            ' Labels are set on the sheet's rows, which show them in the row header.
            Sheet.Rows(i).Label = CStr(RowLabels.Item(i))
            Sheet.Rows(i).Locked = True
        Next

        'Add Data Values
        For j = 0 To Opt.OptRations.Count
            Sheet.Columns(j).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

            If j = 0 Then
                'Populate the column header
                Sheet.ColumnHeader.Columns(0).Label = "Original"
                ' The original column is evaluated from the optimizer's original recipe and total
                ' DM, not from C's current recipe.
                items = New ArrayList(GetResults(C, Opt.orgRecipe, Opt.orgTotalDMFed))
            Else
                'Populate the column header
                Sheet.ColumnHeader.Columns(j).Label = "Opt #" & j
                ' Solution j - 1 is evaluated with its own recipe and its own total DM fed, taken
                ' from the matching entries of OptRecipes and OptTotalDMFed.
                items = New ArrayList(GetResults(C, _R:=CType(Opt.OptRecipes(j - 1), clsRecipe), _T:=CSng(Opt.OptTotalDMFed(j - 1))))
            End If
            'Add Column Values
            For i = 0 To items.Count - 1
                ' Each value is a formatted string that is converted to Single to test for NaN,
                ' and cells where it is NaN show "N-A-N" instead. NaN can come from divisions in
                ' GetResults such as 0 / 0.
                If Not Single.IsNaN(CSng(items.Item(i))) Then
                    Sheet.Cells(i, j).Value = items.Item(i)
                Else
                    Sheet.Cells(i, j).Value = "N-A-N"
                End If
            Next i
            'Color column text
            If j > 0 Then
                If CStr(Opt.OptRationStatus(j - 1)) = "PERFECT" Then
                    'Leave column text color normal for Perfect solutions
                    Sheet.Columns(j).ForeColor = Color.Black
                ElseIf CStr(Opt.OptRationStatus(j - 1)) = "SAFE" Then
                    'Make column text color blue for Safe solutions
                    Sheet.Columns(j).ForeColor = Color.Blue
                Else
                    'Make column text color red for Unsafe solutions
                    Sheet.Columns(j).ForeColor = Color.Red
                End If
            End If
            'Highlight Selected Recipe
            If Not selRecipe < 0 Then   ' a selection has been made
                If j = selRecipe + 1 Then   ' the current column is the previously selected one
                    Sheet.Columns(j).BackColor = Color.LightYellow
                Else
                    Sheet.Columns(j).BackColor = Color.White
                End If
            End If
        Next j

        ' The designer hides both headers on this sheet; they are switched on here once the labels
        ' exist.
        Sheet.ColumnHeader.Visible = True   '  Ensure the headers are visible
        Sheet.RowHeader.Visible = True

        Sheet.FrozenColumnCount = 1

        Sheet = Nothing
        ' The first column is widened to 10 percent over its preferred width, so a preferred width
        ' of 60 gives 66.
        fpResults.Sheets(0).Columns(0).Width = CSng(1.1 * fpResults.Sheets(0).Columns(0).GetPreferredWidth)
        fpResults.Sheets(0).RowHeader.Columns(0).Width = CSng(1.1 * fpResults.Sheets(0).RowHeader.Columns(0).GetPreferredWidth)
        FormFunctions.ExtendLastColumn(fpResults, 0)
        fpResults.Height = FormFunctions.SizeSpreadToRows(fpResults, 300, False)


    End Sub

    ''' <summary>
    ''' Evaluates one recipe for the group and returns the displayed results as formatted strings,
    ''' one for each label in SetUpResults and in the same order.
    ''' </summary>
    Public Function GetResults(ByVal _C As clsCattle, ByVal _R As clsRecipe, ByVal _T As Single) As ArrayList

        Dim C As New clsCattle(_C, "N/A")
        ' Recipe and total DM are assigned to these newly constructed objects, so evaluating a
        ' column assigns nothing to the C field or to the optimizer's recipes.
        Dim R As New clsRecipe(_R, "")
        Dim T As Single = _T
        Dim Values As New ArrayList

        C.Recipe = R
        C.TotalDMFed = T
        Try
            ' Any exception from Evaluate is discarded and the values are still read from C, so
            ' the list is always produced even when evaluation failed part way.
            C.Evaluate(Nothing, -1)
        Catch e As Exception
        End Try
        If Not IsNothing(C) Then

            ' Inputted DMI is the total DM fed as held after evaluation, passed through
            ' DisplayWeight like the other weight rows.
            Values.Add(Format(ConversionFunctions.DisplayWeight(C.GIT.TotalDMFed), "0.000"))
            Values.Add(Format(ConversionFunctions.DisplayWeight(C.PredDMI), "0.000"))
            ' Percent of predicted intake: 22 fed against 20 predicted gives 22 / 20 * 100 =
            ' 110.0.
            Values.Add(Format(C.GIT.TotalDMFed / C.PredDMI * 100, "0.0"))
            ' ME and MP are shown as percent of requirement, so 30 supplied against 32 required
            ' gives 93.8.
            Values.Add(Format(C.GIT.Total_ME / C.MEng_Total_Req * 100, "0.0"))
            Values.Add(Format(C.GIT.MP_Total / C.MP_Total_Req * 100, "0.0"))

            Select Case C.AnimalType
                Case "Lactating Dairy Cow"
                    'this is what was converted to the Animal Input
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.MilkProduction), "0.0"))
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.ME_AllowableMilk), "0.0"))
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.MP_AllowableMilk), "0.0"))
                    ' Milk per unit of DM fed is computed on the raw values, not on the
                    ' DisplayWeight ones.
                    Values.Add(Format(C.ME_AllowableMilk / C.GIT.TotalDMFed, "0.00"))
                    Values.Add(Format(C.MP_AllowableMilk / C.GIT.TotalDMFed, "0.00"))
                Case "Lactating Beef Cow"
                    'this is what was converted to the Animal Input
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.MilkProduction), "0.0"))
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.ME_AllowableMilk), "0.0"))
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.MP_AllowableMilk), "0.0"))
                    Values.Add(Format(C.ME_AllowableMilk / C.GIT.TotalDMFed, "0.00"))
                    Values.Add(Format(C.MP_AllowableMilk / C.GIT.TotalDMFed, "0.00"))
                Case "Dry Cow"
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.ME_AllowableGain), "0.000"))
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.MP_AllowableGain), "0.000"))
                Case Else
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.ME_AllowableGain), "0.000"))
                    Values.Add(Format(ConversionFunctions.DisplayWeight(C.MP_AllowableGain), "0.000"))
                    ' DM fed per unit of allowable gain: 9 fed with a gain of 1.5 gives 6.00.
                    Values.Add(Format((C.GIT.TotalDMFed) / (C.ME_AllowableGain), "0.00"))
                    Values.Add(Format((C.GIT.TotalDMFed) / (C.MP_AllowableGain), "0.00"))
            End Select
            Values.Add(Format(C.GIT.Total_peNDF_Intake / (C.GIT.TotalDMFed) * 100, "0.0"))
            Values.Add(Format(C.GIT.Total_NDF_Intake / (C.GIT.TotalDMFed) * 100, "0.0"))
            ' NFC and EE intakes are divided by an extra 1000 before the percent, unlike the other
            ' intakes.
            Values.Add(Format(C.GIT.Total_NFC_Intake / 1000 / (C.GIT.TotalDMFed) * 100, "0.0"))
            Values.Add(Format(C.GIT.Total_Starch_Intake / (C.GIT.TotalDMFed) * 100, "0.0"))
            Values.Add(Format(C.GIT.Total_Sugar_Intake / (C.GIT.TotalDMFed) * 100, "0.0"))
            Values.Add(Format(C.GIT.Total_Forage_Intake / (C.GIT.TotalDMFed) * 100, "0.0"))
            Values.Add(Format(C.GIT.Total_EE_Intake / 1000 / (C.GIT.TotalDMFed) * 100, "0.0"))
            ' Peptide and rumen N are used without scaling, unlike the Ca and P entries below.
            Values.Add(Format(C.GIT.Rumen.perPepReq, "0"))
            Values.Add(Format(C.GIT.Rumen.perNH3Req, "0"))
            ' Index 0 of AA_per_Req fills the Met row and index 1 fills the Lys row.
            Values.Add(Format(C.AA_per_Req(0), "0"))
            Values.Add(Format(C.AA_per_Req(1), "0"))
            ' The Ca and P requirement fractions are scaled to percent, so 0.95 shows as 95.
            Values.Add(Format(C.per_Ca_Req * 100, "0"))
            Values.Add(Format(C.per_P_Req * 100, "0"))
            Values.Add(Format(C.Days_To_Change_BCS, "0"))
            Values.Add(Format(C.GIT.Total_CP_Intake / C.GIT.TotalDMFed * 100, "0.0"))
            Values.Add(Format(C.GIT.per_RUP_of_DM * 100, "0.0"))
            Values.Add(Format(C.GIT.Total_ForageNDF_Intake / C.GIT.TotalDMFed * 100, "0.0"))
            ' Forage NDF and total NDF as a percent of FBW use two decimals, unlike the
            ' percent-of-DM rows.
            Values.Add(Format(C.GIT.Total_ForageNDF_Intake / C.FBW * 100, "0.00"))
            Values.Add(Format(C.GIT.Total_ForageNDF_Intake / C.GIT.Total_NDF_Intake * 100, "0.0"))
            Values.Add(Format(C.GIT.Total_NDF_Intake / C.FBW * 100, "0.00"))
            Values.Add(Format((C.GIT.MP_Bact) / (C.GIT.MP_Total) * 100, "0.0"))
            Values.Add(Format(C.Ca_Balance, "0.0"))
            Values.Add(Format(C.P_Balance, "0.0"))
            Values.Add(Format(C.Mg_Balance, "0.0"))
            Values.Add(Format(C.K_Balance, "0.0"))
            Values.Add(Format(C.S_Balance, "0.0"))
            Values.Add(Format(C.Na_Balance, "0.0"))
            Values.Add(Format(C.Cl_Balance, "0.0"))
            Values.Add(Format(C.Fe_Balance, "0.00"))
            Values.Add(Format(C.Zn_Balance, "0.00"))
            Values.Add(Format(C.Cu_Balance, "0.00"))
            Values.Add(Format(C.Mn_Balance, "0.00"))
            Values.Add(Format(C.Se_Balance, "0.00"))
            Values.Add(Format(C.Co_Balance, "0.00"))
            Values.Add(Format(C.I_Balance, "0.00"))
            Values.Add(Format(C.VitA_Balance, "0.00"))
            Values.Add(Format(C.VitD_Balance, "0.00"))
            Values.Add(Format(C.VitE_Balance, "0.00"))
            ' Concentrations follow all the balances to match the label order: percent-of-DM
            ' minerals first, then ppm trace elements, then vitamins.
            Values.Add(Format(C.GIT.per_Ca_Total, "0.00"))
            Values.Add(Format(C.GIT.per_P_Total, "0.00"))
            Values.Add(Format(C.GIT.per_Mg_Total, "0.00"))
            Values.Add(Format(C.GIT.per_K_Total, "0.00"))
            Values.Add(Format(C.GIT.per_S_Total, "0.00"))
            Values.Add(Format(C.GIT.per_Na_Total, "0.00"))
            Values.Add(Format(C.GIT.per_Cl_Total, "0.00"))
            Values.Add(Format(C.GIT.ppm_Fe_Total, "0.00"))
            Values.Add(Format(C.GIT.ppm_Zn_Total, "0.00"))
            Values.Add(Format(C.GIT.ppm_Cu_Total, "0.00"))
            Values.Add(Format(C.GIT.ppm_Mn_Total, "0.00"))
            Values.Add(Format(C.GIT.ppm_Se_Total, "0.00"))
            Values.Add(Format(C.GIT.ppm_Co_Total, "0.00"))
            Values.Add(Format(C.GIT.ppm_I_Total, "0.00"))
            Values.Add(Format(C.GIT.KIU_kg_VitA_Total, "0.00"))
            Values.Add(Format(C.GIT.KIU_kg_VitD_Total, "0.00"))
            Values.Add(Format(C.GIT.IU_kg_VitE_Total, "0.00"))

        End If

        Return Values

    End Function

    ''' <summary>
    ''' Applies the selected solution in five steps. It confirms when several groups share the
    ''' recipe, rebuilds the amounts from the solution and edits the farm recipe by name. It then
    ''' repoints every group using that name at the farm's recipe and refreshes the recipe form.
    ''' </summary>
    Private Sub btnAcceptToOpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptToOpt.Click

        Dim orgTDMFed As Single
        Dim answer As MsgBoxResult
        Dim newAmts As ArrayList
        Dim newAmt As Single
        Dim r As clsRecipe
        Dim msg As String
        Dim updateCount As Integer = 0

        ' The recipe name comes from a new recipe built from the optimizer's original, so the
        ' affected groups are those whose recipe has that name.
        r = New clsRecipe(Opt.orgRecipe, "")
        orgTDMFed = Opt.orgTotalDMFed

        'Return Total DM Fed to original level and add/remove feedstuffs
        Dim lf As String ' Selected Location in Farm
        Dim ct As String 'Selected Cattle Name
        Dim recipeName As String = r.Name

        'Check to see if ration selected
        If selRecipe < 0 Then
            msg = "No ration has been selected.  Do you wish to return to the optimizer without selecting a ration?"
            answer = MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "No Optimal Ration Selected")
            ' OK closes without changes, and Cancel keeps the form open so a selection can be
            ' made; both paths leave the method.
            If answer = MsgBoxResult.Ok Then
                Me.Close()
            End If
            Exit Sub
        End If

        'Determine if selected cattle group is currently set to a recipe 
        '   that will be affected by the optimizer
        'Find who will be updated.
        For i As Integer = 0 To CNCPS_Main.Farm.Locations.Count - 1
            ' Counts every group in every location whose recipe name matches; groups with no
            ' recipe are skipped.
            lf = CNCPS_Main.Farm.LocationNames(i)
            For index As Integer = 0 To CNCPS_Main.Farm.Locations(lf).CattleNames.Count - 1
                ct = CNCPS_Main.Farm.Locations(lf).CattleNames(index)
                If Not IsNothing(CNCPS_Main.Farm.Locations(lf).Cattle(ct).Recipe) Then
                    If CNCPS_Main.Farm.Locations(lf).Cattle(ct).Recipe.Name = recipeName Then updateCount = updateCount + 1
                End If
            Next
        Next
        'Give chance to escape before changes are made to all data entry screens and recipe list
        If updateCount > 1 Then
            ' The warning appears only when more than one group would change; a single group is
            ' updated without asking.
            msg = "This recipe is used by more than one cattle group."
            msg += vbCrLf & "This new ration will be applied to all of these groups and the action is NOT recoverable."
            msg += vbCrLf & vbCrLf & "Do you wish to continue?"
            answer = MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Confirm Ration Update")
            'If the user selects Cancel then early exit
            If answer = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        'Assemble new amounts
        newAmts = New ArrayList
        ' Each amount is the feed's percent of DM times the solution's total DM: 40 percent of 20
        ' gives 40 / 100 * 20 = 8. Amounts are added in the order of the selected recipe's Feeds.
        If CType(Opt.OptRecipes(selRecipe), clsRecipe).Feeds.Count > 0 Then
            For j As Integer = 0 To CType(Opt.OptRecipes(selRecipe), clsRecipe).Feeds.Count - 1
                newAmt = CType(Opt.OptRecipes(selRecipe), clsRecipe).perDM(j) / 100 * CSng(Opt.OptTotalDMFed(selRecipe))
                newAmts.Add(newAmt)
            Next j
        End If

        'Change the amount in the recipe
        OpCenter.EditRecipe(recipeName, newAmts, True)

        'Update affected cattle groups
        For i As Integer = 0 To CNCPS_Main.Farm.Locations.Count - 1
            lf = CNCPS_Main.Farm.LocationNames(i)
            For index As Integer = 0 To CNCPS_Main.Farm.Locations(lf).CattleNames.Count - 1
                ct = CNCPS_Main.Farm.Locations(lf).CattleNames(index)
                If Not IsNothing(CNCPS_Main.Farm.Locations(lf).Cattle(ct).Recipe) Then
                    ' The reassignment runs after EditRecipe, so each matching group ends up
                    ' referring to the farm's recipe entry under that name.
                    If CNCPS_Main.Farm.Locations(lf).Cattle(ct).Recipe.Name = recipeName Then
                        'Update the Recipe in the Cattle Group Class object
                        CNCPS_Main.Farm.Locations(lf).Cattle(ct).Recipe = CNCPS_Main.Farm.Recipes(recipeName)
                    End If
                End If
            Next
        Next

        'Update the Cattle Editor Form
        CNCPS_Main.RecipesForm.SetUpForCattle(OpCenter.curLocation, OpCenter.curCattle)

        'Close This Form
        Me.Close()

    End Sub

    ''' <summary>
    ''' Leaves the recipe and the groups unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'No changes to the original ration.  So just close this form.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Switching options raises CheckedChanged on both buttons, so the ration grid is rebuilt twice
    ''' per switch; only this handler rebuilds the results grid.
    ''' </summary>
    Private Sub radDM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDM.CheckedChanged

        If radDM.Checked Then
            DM_Basis = True
        Else
            DM_Basis = False
        End If
        SetUpRations()
        SetUpResults()
    End Sub

    ''' <summary>
    ''' Sets the same flag as radDM's handler from the opposite side, so whichever handler fires
    ''' last leaves it consistent.
    ''' </summary>
    Private Sub radAF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAF.CheckedChanged

        If radAF.Checked Then
            DM_Basis = False
        Else
            DM_Basis = True
        End If
        SetUpRations()
        'There is no results change for AF Basis changes

    End Sub

    ''' <summary>
    ''' Recorded here because CellClick uses it to choose between selecting and describing a
    ''' solution.
    ''' </summary>
    Private Sub fpRations_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpRations.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub
    ''' <summary>
    ''' A left click on a solution column toggles it as the selected ration in both grids. A right
    ''' click shows its status and any constraints it violates.
    ''' </summary>
    Private Sub fpRations_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpRations.CellClick
        Dim col As Integer
        Dim velem As String

        col = e.Column

        ' Column 0 is the original ration, which can be neither selected nor described.
        If col = 0 Then Exit Sub    ' Selections are in Column 1 or Greater

        ' If only one mouse button being pressed
        If Not rtMouseBtn Then  ' If only the left mouse button is selected ...
            ' If the user selects a row that is not selected now
            If Not (col - 1) = selRecipe Then
                ' Highlight that row
                fpRations.Sheets(0).Columns(col).BackColor = Color.LightYellow
                ' If there is a previously selected row, un-highlight it.
                fpRations.Sheets(0).Columns(selRecipe + 1).BackColor = Color.White
                ' Do likewise for the results sheet
                fpResults.Sheets(0).Columns(col).BackColor = Color.LightYellow
                ' With no prior selection, selRecipe + 1 is 0, so this line sets the Original
                ' column white.
                fpResults.Sheets(0).Columns(selRecipe + 1).BackColor = Color.White
                ' Change the variable indicating a selection has been made.
                selRecipe = col - 1
            Else    ' = If the user selects a row that is already selected
                ' Unhighlight the selected row, there is no longer a selection
                fpRations.Sheets(0).Columns(col).BackColor = Color.White
                ' Clicking the selected column again clears the selection, so Accept will then ask
                ' before closing.
                fpResults.Sheets(0).Columns(col).BackColor = Color.White
                ' Change the variable indicating a selection has been made.
                selRecipe = -1
            End If
        Else    ' the right mouse button is pressed
            If Not col = 0 Then
                If CStr(Opt.OptRationStatus(col - 1)) = "PERFECT" Then
                    velem = "This solution meets all of the constraints."
                ElseIf CStr(Opt.OptRationStatus(col - 1)) = "SAFE" Then
                    velem = "This solution meets all of the safe constraints."
                Else
                    velem = "This solution violates the following constraints:" + vbNewLine + vbNewLine
                    ' The violated constraints text is appended exactly as the optimizer supplies
                    ' it for that solution.
                    velem = velem & Opt.OptRationConstraintsViolated(col - 1)
                End If
                MsgBox(velem, MsgBoxStyle.Information, "Solution Description")
            End If

        End If
        ' reset mouse click variable
        rtMouseBtn = False
    End Sub
    ''' <summary>
    ''' Records the button the same way as for the rations grid, sharing the one flag.
    ''' </summary>
    Private Sub fpResults_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpResults.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub

    ''' <summary>
    ''' Behaves like the rations grid handler, so a selection made in either grid highlights the
    ''' same column in both.
    ''' </summary>
    Private Sub fpResults_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpResults.CellClick
        Dim col As Integer
        Dim velem As String

        col = e.Column

        If col = 0 Then Exit Sub    ' Selections are in Column 1 or Greater

        ' If only one mouse button being pressed
        If Not rtMouseBtn Then  ' If only the left mouse button is selected ...
            ' If the user selects a row that is not selected now
            If Not (col - 1) = selRecipe Then
                ' Highlight that row
                fpRations.Sheets(0).Columns(col).BackColor = Color.LightYellow
                ' If there is a previously selected row, un-highlight it.
                fpRations.Sheets(0).Columns(selRecipe + 1).BackColor = Color.White
                ' Do likewise for the results sheet
                fpResults.Sheets(0).Columns(col).BackColor = Color.LightYellow
                fpResults.Sheets(0).Columns(selRecipe + 1).BackColor = Color.White
                ' Change the variable indicating a selection has been made.
                selRecipe = col - 1
            Else    ' = If the user selects a row that is already selected
                ' Unhighlight the selected row, there is no longer a selection
                fpRations.Sheets(0).Columns(col).BackColor = Color.White
                fpResults.Sheets(0).Columns(col).BackColor = Color.White
                ' Change the variable indicating a selection has been made.
                selRecipe = -1
            End If
        Else    ' the right mouse button is pressed
            If Not col = 0 Then
                If CStr(Opt.OptRationStatus(col - 1)) = "PERFECT" Then
                    velem = "This solution meets all of the constraints."
                ElseIf CStr(Opt.OptRationStatus(col - 1)) = "SAFE" Then
                    velem = "This solution meets all of the safe constraints."
                Else
                    velem = "This solution violates the following constraints:" + vbNewLine + vbNewLine
                    velem = velem & Opt.OptRationConstraintsViolated(col - 1)
                End If
                MsgBox(velem, MsgBoxStyle.Information, "Solution Description")
            End If

        End If
        ' reset mouse click variable
        rtMouseBtn = False
    End Sub

    ''' <summary>
    ''' Clears the main module's reference to this form when it closes; any exception while doing so
    ''' is ignored.
    ''' </summary>
    Private Sub frmOptResults_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try     '  user closed form so lets clean up a bit
            CNCPS_Main.OptRes = Nothing
        Catch ex As Exception

        End Try
    End Sub
End Class
