Option Strict Off
Option Explicit On

Imports CNCPS_Class_Library

''' <summary>
''' Form that lets the user edit the nutrient and feed constraints for one cattle group, run
''' clsOptimizer on them and hand the results to the results form; the grid edits, DMI radio buttons
''' and reset buttons all write straight into Opt.NCs and Opt.FCs.
''' </summary>
Public Class frmOptimizer
    ''' <summary>
    ''' Declared WithEvents so its ReadyToOptimize, Update and Progress events reach
    ''' Opt_ReadyToOptimize, Opt_UpdateRation and Opt_Progress below.
    ''' </summary>
    Private WithEvents Opt As clsOptimizer

    ' local variables
    Private C As clsCattle                ' copy of optimized cattle
    ''' <summary>
    ''' Snapshot taken in SetUp; btnReset_Click reads its Name and perDM values to rebuild the
    ''' group's recipe.
    ''' </summary>
    Private orgRecipe As clsRecipe        ' original cattle recipe
    ''' <summary>
    ''' Passed to the clsOptimizer constructor as the candidate feeds, in the recipe's own order.
    ''' </summary>
    Private rationFds As ArrayList  ' feeds extracted from the recipe

    ''' <summary>
    ''' FC_Input_Check returns at once while this is True; SetUp and fpConstraints_ButtonClicked set
    ''' it around their own writes to the grid.
    ''' </summary>
    Private SettingUp As Boolean          ' true if setting up constraints
    ''' <summary>
    ''' Captured in fpConstraints_EditModeOn; the input checks compare against it to spot an
    ''' unchanged cell, and EditModeOff writes it back when an edit is rejected.
    ''' </summary>
    Private holdVal As Double             ' temporary holding area for constraint cell values

    ''' <summary>
    ''' Set by fpConstraints_CellClick from the clicked cell, with selNC/selFC taking the name in
    ''' column 1 of that row.
    ''' </summary>
    Private selNCRow, selNCCol As Integer   ' row/column of selected cell in CORs spread
    Private selNC As String
    Private selFCRow, selFCCol As Integer   ' row/column of selected cell in Feeds spread
    Private selFC As String

    ''' <summary>
    ''' Cleared at the start of each optimize run and added to by Opt_ReadyToOptimize, so it holds
    ''' only the latest run's matrix text.
    ''' </summary>
    Private matrixStr As String = ""        ' linear algebra matrix result
    ''' <summary>
    ''' Last text of txtUserDMI when it gained focus; txtUserDMI_TextChanged puts it back when the
    ''' typed text is rejected.
    ''' </summary>
    Private prevUserStr As String           ' previous user-entered DMI string

    ''' <summary>
    ''' SetUp must come after InitializeComponent because it fills the spread sheets and DMI
    ''' controls that InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Call SetUp()
    End Sub


    '=================================================================================
    ' procedure to set up the optimizer for all cattle in the current group
    '=================================================================================
    Public Sub SetUp()
        ' Raised for the whole setup so feed-cell checks triggered by the grid being filled return
        ' early instead of writing into Opt.
        SettingUp = True

        ' Stays hidden until Opt_Progress reports an amount between 1 and the bar's maximum.
        prgOpt.Visible = False

        ' get instance of cattle
        C = New clsCattle(Farm.Locations(curLocation).Cattle(curCattle), "N/A")
        ' Evaluated before the recipe and the DMI predictions are read, since the rest of SetUp
        ' uses C.Recipe, PredDMI and PredDMI_NRC.
        C.Evaluate()

        ' get instance of original cattle's recipe
        orgRecipe = New clsRecipe(C.Recipe)

        ' load the recipe's feeds into an array
        rationFds = New ArrayList
        ' Copies each recipe feed into the list handed to the optimizer; an empty recipe gives an
        ' empty list.
        For i As Integer = 0 To orgRecipe.Feeds.Count - 1
            rationFds.Add(orgRecipe.Feeds(i))
        Next

        ' read cattle object and settings from settings framework
        Dim idxCattle As Integer = -1
        ' Looks for saved options whose Location and Name both match this group; the first match
        ' wins, and idxCattle stays -1 when there is none or CattleOpts is Nothing.
        If CattleOpts IsNot Nothing AndAlso CattleOpts.Count > 0 Then
            For i As Integer = 0 To CattleOpts.Count - 1
                If CType(CattleOpts(i), CattleOpt).Location = C.Location Then
                    If CType(CattleOpts(i), CattleOpt).Name = C.Name Then
                        idxCattle = i
                        Exit For
                    End If
                End If
            Next i
        End If

        ' initialize the optimizer
        If idxCattle < 0 Then
            ' With no saved entry the optimizer starts from the two-argument constructor;
            ' otherwise the saved entry's Opt is passed in as a third argument.
            Opt = New clsOptimizer(C, rationFds)
        Else
            Opt = New clsOptimizer(C, rationFds, CType(CattleOpts(idxCattle), CattleOpt).Opt)
        End If

        ' set up spread with the cattle's constraints
        SetUpConstraints()

        ' Cleared only after both sheets are built, so later user edits on the feeds sheet are
        ' checked again.
        SettingUp = False
    End Sub

    '=================================================================================
    ' procedure to set up/reset the nutrient and feed constraints
    '=================================================================================
    Public Sub SetUpConstraints()
        ' set up nutrient constraints spread
        SetUpNutrientsSheet()

        ' set up feed constraints spread
        SetUpFeedsSheet()
    End Sub

    '=================================================================================
    ' procedure to set up nutrient constraints spread 
    '=================================================================================
    Public Sub SetUpNutrientsSheet()
        ' Two-state check box, so column 0 holds 1 or 0 and CType to Boolean in the handlers gives
        ' True or False.
        Dim cCellType As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        cCellType.ThreeState = False
        Dim gCellType As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        gCellType.wordwrap = False


        ' initialize cell types
        Dim nCellType As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        ' Shared by the four percent columns: three decimals, limited to 0 through 1000 by the
        ' cell type before NC_Input_Check sees the value.
        nCellType.DecimalPlaces = 3
        nCellType.wordwrap = False
        nCellType.MinimumValue = 0
        nCellType.MaximumValue = 1000

        Dim tCellType As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType

        Dim col As Integer = 0

        ' set up alternate row colors if requested
        fpConstraints.Sheets(0).AlternatingRows(0).BackColor = Settings.OddRowColor
        fpConstraints.Sheets(0).AlternatingRows(1).BackColor = Settings.EvenRowColor

        With fpConstraints.Sheets(0)
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            ' Seven columns: check box, name, required base, then the four percent limits in
            ' rising order.
            .Columns.Count = 7
            .Rows.Count = 16

            ' set column headings
            .ColumnHeader.Columns(0).Label = "Nutrient"
            .ColumnHeader.Columns(1).Label = ""
            .ColumnHeader.Columns(2).Label = "Req"
            ' NC_Input_Check picks its rule from these header labels, so the text of columns 3 to
            ' 6 must match its Case strings exactly.
            .ColumnHeader.Columns(3).Label = "Safe Min %"
            .ColumnHeader.Columns(4).Label = "Min %"
            .ColumnHeader.Columns(5).Label = "Max %"
            .ColumnHeader.Columns(6).Label = "Safe Max %"
            ' Lets the "Nutrient" heading span both the check box and the name column.
            .ColumnHeader.Cells(0, 0).ColumnSpan = 2

            ' set up selection column
            .Columns(0).CellType = cCellType

            ' initialize nutrient description
            Dim desc As String = ""

            ' load nutrient constraints
            For row As Integer = 0 To Opt.NCs.Count - 1
                With fpConstraints.Sheets(0)
                    ' Selected is stored as 1 or 0 so the check box shows it;
                    ' fpConstraints_ButtonClicked converts it back.
                    If Opt.NCs(row).Selected = True Then
                        .Cells(row, 0).Value = 1
                    Else
                        .Cells(row, 0).Value = 0
                    End If
                    .Cells(row, 0).Locked = False

                    ' set name
                    desc = Opt.NCs(row).Name
                    ' Column 1 holds the constraint name, which NC_Input_Check reads back as oName
                    ' when it rebuilds the constraint.
                    .Cells(row, 1).Value = desc
                    .Cells(row, 1).Locked = True

                    ' set required amount
                    If InStr(Opt.NCs(row).Name, "Rqd") > 0 Then
                        If Opt.NCs(row).Name = "DMI (%Rqd)" Then
                            .Cells(row, 2).CellType = Decimal2Cell
                            .Cells(row, 2).Value = DisplayWeight(Opt.NCs(row).Base)
                        Else
                            .Cells(row, 2).CellType = Decimal2Cell
                            .Cells(row, 2).Value = Opt.NCs(row).Base
                        End If
                    Else
                        .Cells(row, 2).Value = ""
                    End If
                    ' Req is read-only in the grid; for the first row it is rewritten by the DMI
                    ' radio buttons and text box.
                    .Cells(row, 2).Locked = True

                    ' set safe minimum
                    .Cells(row, 3).CellType = nCellType
                    ' Columns 3 to 6 are editable and each holds one limit, so NC_Input_Check can
                    ' read all four limits of a row from the grid.
                    .Cells(row, 3).Value = Opt.NCs(row).perSafeMin
                    .Cells(row, 3).Locked = False

                    ' set minimum amount
                    .Cells(row, 4).CellType = nCellType
                    .Cells(row, 4).Value = Opt.NCs(row).perMin
                    .Cells(row, 4).Locked = False

                    ' set maximum amount
                    .Cells(row, 5).CellType = nCellType
                    .Cells(row, 5).Value = Opt.NCs(row).perMax
                    .Cells(row, 5).Locked = False

                    ' set safe maximum amount
                    .Cells(row, 6).CellType = nCellType
                    .Cells(row, 6).Value = Opt.NCs(row).perSafeMax
                    .Cells(row, 6).Locked = False
                End With
            Next row

            ' Each column gets 10% more than its preferred width, for example 80 becomes 88, and
            ' is centred.
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).Width = 1.1 * .Columns(i).GetPreferredWidth
                .Columns(i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            Next i

            ' Halves the check box column after the general widening above.
            .Columns(0).Width = 0.5 * .Columns(0).Width

            ' Made visible here because the designer hides this sheet's column header.
            .ColumnHeader.Visible = True
        End With

        ExtendFirstColumn(fpConstraints, 0)

        ' initialize and load Dry Matter Intake
        Select Case C.AnimalType
            Case "Lactating Dairy Cow"
                Dim min As String
                Dim max As String
                ' Orders the two predictions so the labels always read low then high; with PredDMI
                ' 22 and PredDMI_NRC 24, min is 22 and max is 24 before conversion.
                If C.PredDMI < C.PredDMI_NRC Then
                    min = Format(DisplayWeight(C.PredDMI), "0.000")
                    max = Format(DisplayWeight(C.PredDMI_NRC), "0.000")
                Else
                    min = Format(DisplayWeight(C.PredDMI_NRC), "0.000")
                    max = Format(DisplayWeight(C.PredDMI), "0.000")
                End If
                Dim wtStr As String
                ' The unit text only labels the radio buttons; the numbers are already converted
                ' by DisplayWeight.
                If Settings.Metric = True Then
                    wtStr = " kg/day"
                Else
                    wtStr = " lbs/day"
                End If
                radMinDMI.Text = "Expected Min (" & min & wtStr & ")"
                radMaxDMI.Text = "Expected Max (" & max & wtStr & ")"
                radMinDMI.Visible = True
                radMaxDMI.Visible = True
            Case Else
                radMinDMI.Text = "Predicted"
                radMinDMI.Visible = True
                radMaxDMI.Visible = False
        End Select

        ' Each setup, including a reset of the constraints, starts from the minimum choice with
        ' the text box disabled.
        radMinDMI.Checked = True
        ' Seeds the text box with the smaller prediction, except that a zero PredDMI_NRC falls
        ' back to PredDMI; for example PredDMI 20 with PredDMI_NRC 0 gives 20.
        If C.PredDMI < C.PredDMI_NRC Then
            ' Assigning Text raises txtUserDMI_TextChanged, which parses this figure back into
            ' Opt.NCs(0).Base and rewrites cell (0,2) to two decimals.
            txtUserDMI.Text = Format(DisplayWeight(C.PredDMI), "0.00")
        Else
            If C.PredDMI_NRC <> 0 Then
                txtUserDMI.Text = Format(DisplayWeight(C.PredDMI_NRC), "0.00")
            Else
                txtUserDMI.Text = Format(DisplayWeight(C.PredDMI), "0.00")
            End If
        End If
        txtUserDMI.Enabled = False

    End Sub

    '=================================================================================
    ' procedure to set up  feed constraints spread 
    '=================================================================================
    Public Sub SetUpFeedsSheet()
        ' Rebuilds the feeds sheet from Opt.FCs; btnResetFeedCosts_Click calls this alone, while
        ' SetUpConstraints calls it after the nutrient sheet.
        Dim cCellType As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        cCellType.ThreeState = False
        Dim gCellType As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        gCellType.wordwrap = False

        Dim fc As FeedConstraint
        ' sh3 is the feeds sheet, used at the end to size the name column.
        Dim sh3 As FarPoint.Win.Spread.SheetView = fpConstraints.Sheets(1)
        ' This recipe copy only sets the number of rows in the sheet.
        Dim recipe As clsRecipe = New clsRecipe(C.Recipe)

        Dim r As Integer = 0

        fpConstraints.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never

        ' set up alternate row colors if requested
        fpConstraints.Sheets(1).AlternatingRows(0).BackColor = Settings.OddRowColor
        fpConstraints.Sheets(1).AlternatingRows(1).BackColor = Settings.EvenRowColor

        With fpConstraints.Sheets(1)
            .RowHeader.Visible = False

            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            ' Six columns: check box, feed ID, cost, min, max and the amount in the original
            ' ration.
            .Columns.Count = 6
            .Rows.Count = recipe.Feeds.Count

            ' set column headings
            .ColumnHeader.Columns(0).Label = "Feed"
            .ColumnHeader.Columns(1).Label = " "
            .ColumnHeader.Columns(2).Label = "Cost"
            .ColumnHeader.Columns(3).Label = "Min"
            .ColumnHeader.Columns(4).Label = "Max"
            .ColumnHeader.Columns(5).Label = "Org. Amt"
            .ColumnHeader.Cells(0, 0).ColumnSpan = 2

            ' set up selection column
            .Columns(0).CellType = cCellType

            ' set up the remaining columns to be general
            .Columns(1).CellType = gCellType
            .Columns(2).CellType = gCellType
            .Columns(3).CellType = gCellType
            .Columns(4).CellType = gCellType
            .Columns(5).CellType = gCellType


            ' initialize min and max decimal cell types and decimal places
            Dim minCellType As FarPoint.Win.Spread.CellType.NumberCellType
            Dim maxCellType As FarPoint.Win.Spread.CellType.NumberCellType
            Dim dpCat As String     ' decimal place candidate
            Dim feedType As String

            ' load feed types and constraints in the spread
            For r = 0 To Opt.FCs.Count - 1
                fc = Opt.FCs(r)

                ' set up feed type
                If TypeOf Farm.Feeds(fc.FeedID) Is clsFeed Then
                    feedType = CType(Farm.Feeds(fc.FeedID), clsFeed).FeedType
                    If feedType.Contains("Forage") = True Then
                        feedType = "Forage"
                    Else
                        If feedType.Contains("Min/Vit") = True Then
                            feedType = "Min/Vit"
                        Else
                            feedType = "Conc"
                        End If
                    End If
                Else
                    feedType = "Min/Vit"
                End If

                ' initialize desired decimal place
                Select Case feedType
                    Case "Forage"
                        dpCat = Settings.ForagesDecimalStr
                    Case "Conc"
                        dpCat = Settings.ConcDecimalStr
                    Case Else
                        dpCat = Settings.MinVitDecimalStr
                End Select

                ' set min and max cell types
                Select Case dpCat
                    Case "0"
                        minCellType = Decimal0Cell
                        maxCellType = Decimal0Cell
                    Case "0.0"
                        minCellType = Decimal1Cell
                        maxCellType = Decimal1Cell
                    Case "0.00"
                        minCellType = Decimal2Cell
                        maxCellType = Decimal2Cell
                    Case "0.000"
                        minCellType = Decimal3Cell
                        maxCellType = Decimal3Cell
                    Case Else
                        minCellType = Decimal4Cell
                        maxCellType = Decimal4Cell
                End Select


                ' Selected becomes 1 or 0 for the check box column, as on the nutrient sheet.
                If fc.Selected = True Then
                    .Cells(r, 0).Value = 1
                Else
                    .Cells(r, 0).Value = 0
                End If

                ' add feed number/name
                .Cells(r, 1).Value = fc.FeedID
                .Cells(r, 1).Locked = True

                ' add other feed information
                .Cells(r, 2).Value = DisplayPerTon(fc.Cost)
                .Cells(r, 2).Locked = False
                .Cells(r, 2).CellType = Decimal2Cell

                ' Min and Max are shown in display weight units, and FC_Input_Check converts them
                ' back with RetrieveWeight.
                .Cells(r, 3).Value = DisplayWeight(fc.Min)
                .Cells(r, 3).CellType = minCellType

                .Cells(r, 4).Value = DisplayWeight(fc.Max)
                .Cells(r, 4).CellType = maxCellType

                ' Original amount is the feed's percent of dry matter times total dry matter fed;
                ' for example 25% of 20 gives 5 before DisplayWeight, and it uses the max column's
                ' decimal format.
                .Cells(r, 5).Value = DisplayWeight(C.Recipe.perDM(fc.FeedID) / 100.0! * C.TotalDMFed)
                .Cells(r, 5).CellType = maxCellType
                .Cells(r, 5).Locked = True
            Next r

            ' The check box column keeps its preferred width, the others get 10% extra and are
            ' centred, and then the check box column is halved.
            .Columns(0).Width = .Columns(0).GetPreferredWidth
            For col As Integer = 1 To .Columns.Count - 1
                .Columns(col).Width = 1.1 * .Columns(col).GetPreferredWidth
                .Columns(col).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            Next col

            .Columns(0).Width = 0.5 * .Columns(0).Width
        End With

        ' Runs before the name column is sized below.
        ExtendLastColumn(fpConstraints, 1)

        Dim newdWidth As Integer = 0

        ' The feed name column takes whatever width is left; with a 727-wide control, 400 used by
        ' the other five columns and a 16-wide scroll bar it gets 311.
        newdWidth = fpConstraints.Width - sh3.Columns(0).Width - sh3.Columns(2).Width - sh3.Columns(3).Width - sh3.Columns(4).Width - sh3.Columns(5).Width - fpConstraints.VerticalScrollBarWidth
        sh3.Columns(1).Width = newdWidth
        sh3.Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        sh3.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
    End Sub

    '=================================================================================
    ' procedure to handle cell selection
    '=================================================================================
    Private Sub fpConstraints_CellClick(ByVal sender As Object, _
            ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpConstraints.CellClick

        ' store the clicked cell's locations and contents in case of an edit
        If fpConstraints.ActiveSheet.SheetName = "Nutrient Constraints" Then
            ' The sheet is told apart by its name, which must match the SheetName set in the
            ' designer.
            selNCRow = e.Row
            selNCCol = e.Column
            selNC = fpConstraints.ActiveSheet.Cells(selNCRow, 1).Value
        Else
            selFCRow = e.Row
            selFCCol = e.Column
            selFC = fpConstraints.ActiveSheet.Cells(selFCRow, 1).Value
        End If
    End Sub

    '=================================================================================
    ' procedure to handle when the user enters edit mode
    '=================================================================================
    Private Sub fpConstraints_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpConstraints.EditModeOn
        ' Captured before the user types so a rejected edit can be undone in
        ' fpConstraints_EditModeOff.
        holdVal = fpConstraints.ActiveSheet.ActiveCell.Value

    End Sub

    '=================================================================================
    ' procedure to handle when the user exits edit mode
    '=================================================================================
    Private Sub fpConstraints_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpConstraints.EditModeOff
        ' By now the active cell already holds the new value, and each check function reads it
        ' from there.
        Dim err As String = ""

        ' check the validity of the user-entered values
        If fpConstraints.ActiveSheet.SheetName = "Nutrient Constraints" Then
            err = NC_Input_Check(fpConstraints.ActiveSheet.ActiveCell)
        Else
            err = FC_Input_Check(fpConstraints.ActiveSheet.ActiveCell)
        End If

        ' was there an error with what the user entered?
        If err <> "OK" Then
            ' yes, reset the cell to its original value and tell the user the input error
            fpConstraints.ActiveSheet.ActiveCell.Value = holdVal
            MsgBox(err, MsgBoxStyle.Information, "Invalid Entry")
        End If
    End Sub

    '=================================================================================
    ' procedure to handle when the user selects for inclusion within/exclusion from 
    ' the optimizer
    '=================================================================================
    Private Sub fpConstraints_ButtonClicked(ByVal sender As Object, _
            ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) _
            Handles fpConstraints.ButtonClicked

        ' only interested in the checkbox (select/include) columns
        If e.Column <> 0 Then Exit Sub

        Dim Row As Integer = e.Row
        Dim err As String = ""

        ' The constraint is taken from Opt, its Selected flag set from the cell, and then written
        ' back to the same index.
        If fpConstraints.ActiveSheet.SheetName = "Nutrient Constraints" Then
            Dim nc As NutrientConstraint
            nc = New NutrientConstraint
            nc = Opt.NCs(Row)
            nc.Selected = CType(fpConstraints.Sheets(0).Cells(e.Row, 0).Value, Boolean)
            Opt.NCs(Row) = nc
        Else
            Dim fc As FeedConstraint = Opt.FCs(Row)
            fc.Selected = CType(fpConstraints.Sheets(1).Cells(e.Row, 0).Value, Boolean)

            ' lock the spread while we make changes or update
            SettingUp = True

            ' temporarily set the cells to their internal values
            fpConstraints.Sheets(1).Cells(Row, 2).Value = DisplayPerTon(fc.Cost)
            fpConstraints.Sheets(1).Cells(Row, 3).Value = DisplayWeight(fc.Min)
            fpConstraints.Sheets(1).Cells(Row, 4).Value = DisplayWeight(fc.Max)

            SettingUp = False

            ' Written back only after the cell writes, so Opt holds the new Selected flag with the
            ' row's Cost, Min and Max.
            Opt.FCs(Row) = fc
        End If
    End Sub

    '=================================================================================
    ' function that checks the input into nutrient constraints spread 
    '=================================================================================
    Private Function NC_Input_Check(ByVal NCCell As FarPoint.Win.Spread.Cell) As String
        ' Validates one edit on the nutrient sheet against its neighbours in the row and, if it
        ' passes, rebuilds that row's constraint from the grid into Opt.NCs.
        Dim col As Integer = NCCell.Column.Index
        Dim row As Integer = NCCell.Row.Index

        ' read the row's original and new 
        Dim oName As String = fpConstraints.Sheets(0).Cells(row, 1).Value
        Dim label As String = NCCell.Column.Label
        Dim val As Object = NCCell.Value
        ' All four limits are read from the grid, so the one being edited already holds the new
        ' value here.
        Dim iSafeMin As Double = fpConstraints.Sheets(0).Cells(row, 3).Value
        Dim iMin As Double = fpConstraints.Sheets(0).Cells(row, 4).Value
        Dim iMax As Double = fpConstraints.Sheets(0).Cells(row, 5).Value
        Dim iSafeMax As Double = fpConstraints.Sheets(0).Cells(row, 6).Value

        ' initialize error string
        Dim errStr As String = ""

        ' ensure the cell value was actually changed
        If TypeName(val) = TypeName(holdVal) Then If val = holdVal Then Return "OK"


        ' use label to determine which column we're testing for the input validity
        Try
            ' Each limit is checked only against its neighbours, keeping Safe Min <= Min <= Max <=
            ' Safe Max; edits in any other column fall through to "OK".
            Select Case label
                Case "Safe Min %"
                    ' if new amount is greater than current min amount
                    If (val > iMin) Then
                        errStr = "Safe Minimum value cannot exceed Minimum value."
                        GoTo No_Good
                    End If

                    Dim NC As NutrientConstraint = New NutrientConstraint

                    ' copy a nutrient constraint from opt
                    NC = Opt.NCs(row)

                    ' populate it
                    NC.Name = oName
                    NC.Selected = CType(fpConstraints.Sheets(0).Cells(row, 0).Value, Boolean)
                    NC.perSafeMin = val
                    NC.perMin = iMin
                    NC.perMax = iMax
                    NC.perSafeMax = iSafeMax

                    ' The int fields are set to the same values as the percent fields after every
                    ' accepted edit.
                    NC.intPerSafeMin = NC.perSafeMin
                    NC.intPerMin = NC.perMin
                    NC.intPerMax = NC.perMax
                    NC.intPerSafeMax = NC.perSafeMax

                    ' Base is taken from Opt, since the Req cell may be shown in display units.
                    NC.Base = Opt.NCs(row).Base

                    ' put it back in opt
                    Opt.NCs(row) = NC

                ' A new minimum must lie between Safe Min and Max; with Safe Min 10 and Max 18,
                ' entering 9 or 19 is rejected and 15 is stored as perMin.
                Case "Min %"
                    If (val > iMax) Then
                        errStr = "Minimum value cannot exceed Maximum value."
                        GoTo No_Good
                    End If

                    If (val < iSafeMin) Then
                        errStr = "Minimum value must be greater than Safe Minimum value."
                        GoTo No_Good
                    End If

                    Dim NC As NutrientConstraint = New NutrientConstraint

                    ' copy a nutrient constraint from opt
                    NC = Opt.NCs(row)

                    ' populate it
                    NC.Name = oName
                    NC.Selected = CType(fpConstraints.Sheets(0).Cells(row, 0).Value, Boolean)
                    NC.perSafeMin = iSafeMin
                    NC.perMin = val
                    NC.perMax = iMax
                    NC.perSafeMax = iSafeMax

                    NC.intPerSafeMin = NC.perSafeMin
                    NC.intPerMin = NC.perMin
                    NC.intPerMax = NC.perMax
                    NC.intPerSafeMax = NC.perSafeMax

                    NC.Base = Opt.NCs(row).Base

                    ' put it back in opt
                    Opt.NCs(row) = NC

                ' A new maximum must lie between Min and Safe Max.
                Case "Max %"
                    If (val < iMin) Then
                        errStr = "Maximum value cannot be less than the Minimum value."
                        GoTo No_Good
                    End If
                    If (val > iSafeMax) Then
                        errStr = "Maximum value cannot exceed the Safe Maximum value."
                        GoTo No_Good
                    End If
                    Dim NC As NutrientConstraint = New NutrientConstraint

                    ' copy a nutrient constraint from opt
                    NC = Opt.NCs(row)

                    ' populate it
                    NC.Name = oName
                    NC.Selected = CType(fpConstraints.Sheets(0).Cells(row, 0).Value, Boolean)
                    NC.perSafeMin = iSafeMin
                    NC.perMin = iMin
                    NC.perMax = val
                    NC.intPerSafeMin = NC.perSafeMin
                    NC.intPerSafeMin = NC.perSafeMin
                    NC.intPerMin = NC.perMin
                    NC.intPerMax = NC.perMax
                    NC.intPerSafeMax = NC.perSafeMax

                    NC.Base = Opt.NCs(row).Base

                    ' put it back in opt
                    Opt.NCs(row) = NC

                ' A new safe maximum is checked only against Max, with the upper bound left to the
                ' cell type.
                Case "Safe Max %"
                    If (val < iMax) Then
                        errStr = "Safe Maximum must be greater than or equal to the Maximum value."
                        GoTo No_Good
                    End If

                    Dim NC As NutrientConstraint = New NutrientConstraint

                    ' copy a nutrient constraint from opt
                    NC = Opt.NCs(row)

                    ' populate it
                    NC.Name = oName
                    NC.Selected = CType(fpConstraints.Sheets(0).Cells(row, 0).Value, Boolean)
                    NC.perSafeMin = iSafeMin
                    NC.perMin = iMin
                    NC.perMax = iMax
                    NC.perSafeMax = val
                    NC.intPerSafeMin = NC.perSafeMin
                    NC.intPerMin = NC.perMin
                    NC.intPerMax = NC.perMax
                    NC.intPerSafeMax = NC.perSafeMax

                    NC.Base = Opt.NCs(row).Base

                    ' put it back in opt
                    Opt.NCs(row) = NC
            End Select
        Catch ex As Exception
            errStr = ex.Message
            GoTo No_Good
        End Try

        ' if no error, set feedback to "OK"
        Return "OK"

No_Good:
        ' there an error, set feedback to error message
        Return errStr

    End Function

    '=================================================================================
    ' function that checks the input into feed constraints spread 
    '=================================================================================
    Private Function FC_Input_Check(ByVal FCCell As FarPoint.Win.Spread.Cell) As String
        ' Returns at once while SettingUp is True.
        If SettingUp = True Then Return ""

        Dim col As Integer = FCCell.Column.Index
        Dim row As Integer = FCCell.Row.Index

        ' read the row's original and new 
        Dim feedID As String = fpConstraints.Sheets(1).Cells(row, 1).Value
        Dim label As String = FCCell.Column.Label
        Dim val As Object = FCCell.Value
        ' Read as Single and the limits as Double; each accepted edit rebuilds the whole
        ' constraint from these grid values.
        Dim iCost As Single = fpConstraints.Sheets(1).Cells(row, 2).Value

        Dim iMin As Double = fpConstraints.Sheets(1).Cells(row, 3).Value
        Dim iMax As Double = fpConstraints.Sheets(1).Cells(row, 4).Value

        ' initialize return string
        Dim errStr As String = ""

        ' ensure the cell value was actually changed
        If TypeName(val) = TypeName(holdVal) Then If val = holdVal Then Return "OK"

        ' use label to determine which column we're testing for the input validity
        Try
            Select Case label
                ' Cost is checked only for being below zero; for example -5 is rejected and 0 is
                ' accepted.
                Case "Cost"
                    If (val < 0) Then
                        errStr = "Cost cannot be negative."
                        GoTo No_Good
                    End If

                    ' declare a feed constraint instance
                    Dim FC As FeedConstraint = New FeedConstraint

                    ' copy a feed constraint from opt
                    FC = Opt.FCs(row)

                    ' populate it
                    FC.FeedID = feedID
                    FC.Selected = CType(fpConstraints.Sheets(1).Cells(row, 0).Value, Boolean)
                    ' The new cost goes through RetrievePerTon and the row's limits through
                    ' RetrieveWeight, so Opt always gets values converted back from display units.
                    FC.Cost = ConversionFunctions.RetrievePerTon(val)
                    FC.Min = ConversionFunctions.RetrieveWeight(iMin)
                    FC.Max = ConversionFunctions.RetrieveWeight(iMax)

                    ' put it back in opt
                    Opt.FCs(row) = FC

                ' A minimum is checked only against the row's maximum; for example with Max 3,
                ' entering 4 is rejected.
                Case "Min"
                    If (val > iMax) Then
                        errStr = "Minimum value cannot exceed Maximum value."
                        GoTo No_Good
                    End If

                    Dim FC As FeedConstraint = New FeedConstraint

                    ' copy a feed constraint from opt
                    FC = Opt.FCs(row)

                    ' populate it
                    FC.FeedID = feedID
                    FC.Selected = CType(fpConstraints.Sheets(1).Cells(row, 0).Value, Boolean)
                    FC.Cost = ConversionFunctions.RetrievePerTon(iCost)
                    FC.Min = ConversionFunctions.RetrieveWeight(val)
                    FC.Max = ConversionFunctions.RetrieveWeight(iMax)

                    ' put it back in opt
                    Opt.FCs(row) = FC

                ' A maximum is checked only against the row's minimum.
                Case "Max"
                    If (val < iMin) Then
                        errStr = "Maximum value cannot be less than the Minimum value."
                        GoTo No_Good
                    End If
                    Dim FC As FeedConstraint = New FeedConstraint

                    ' copy a feed constraint from opt
                    FC = Opt.FCs(row)

                    ' populate it
                    FC.FeedID = feedID
                    FC.Selected = CType(fpConstraints.Sheets(1).Cells(row, 0).Value, Boolean)
                    FC.Cost = ConversionFunctions.RetrievePerTon(iCost)
                    FC.Min = ConversionFunctions.RetrieveWeight(iMin)
                    FC.Max = ConversionFunctions.RetrieveWeight(val)

                    ' put it back in opt
                    Opt.FCs(row) = FC
            End Select
        Catch ex As Exception
            errStr = ex.Message
            GoTo No_Good
        End Try

        ' if no error reset feedback to "OK"
        Return "OK"

No_Good:
        ' there an error, return an error message
        Return errStr

    End Function


    '=================================================================================
    ' procedure to run the optimization process
    '=================================================================================
    Private Sub btnOptimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnOptimize.Click

        ' Cleared before each run so Opt_ReadyToOptimize builds the text for this run only.
        matrixStr = ""  ' initialize linear alg matrix string

        ' run the optimizer
        Try
            ' Results arrive through the Update event, which Opt_UpdateRation turns into the
            ' results form or a "none found" message; any exception is only reported here.
            Call Opt.Optimize()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Exception Raised During Optimization")
        End Try
    End Sub
    
    '=================================================================================
    ' procedure to view optimization results
    '=================================================================================
    Private Sub btnViewResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewResults.Click
        ' Offers to run the optimizer when OptRations is Nothing or empty; a No answer leaves
        ' without opening the results form.
        Dim res As MsgBoxResult

        Dim information As String = ""

        ' if there isn't any optimal rations, give the user the option 
        If Opt.OptRations IsNot Nothing Then
            If Opt.OptRations.Count = 0 Then
                information = "There are no optimal rations to view.  Would you like to run the Optimizer now?"
                res = MsgBox(information, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "No Optimal Rations To View")
                If res <> MsgBoxResult.Yes Then
                    GoTo ByeNow
                Else
                    ' PerformClick runs btnOptimize_Click before the code below continues.
                    Call btnOptimize.PerformClick()
                    GoTo ByeNow
                End If
            End If
        Else
            information = "There are no optimal rations to view.  Would you like to run the Optimizer now?"
            res = MsgBox(information, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "No Optimal Rations To View")
            If res <> MsgBoxResult.Yes Then
                GoTo ByeNow
            Else
                Call btnOptimize.PerformClick()
                GoTo ByeNow
            End If
        End If

        ' Reached only when rations already exist; after a run the Update handler shows them.
        If Not C Is Nothing And Not Opt Is Nothing Then
            Call OpCenter.ShowOptimizerResultsForm(C, Opt)
        End If

' Shared exit for both No answers and after a run.
ByeNow:
        Exit Sub

    End Sub

    '=================================================================================
    ' subroutine to handle when optimizer is finished and ready to proceed with 
    ' optimization
    '=================================================================================
    Private Sub Opt_ReadyToOptimize(ByVal Matrix As String) _
            Handles Opt.ReadyToOptimize

        ' read the linear algebra matrix
        matrixStr += Matrix
    End Sub


    '=================================================================================
    ' subroutine to handle a progress update from the optimizer
    '=================================================================================
    Private Sub Opt_UpdateRation(ByVal Status As String) _
            Handles Opt.Update
        ' Acts only on Status "OK" with OptRations not Nothing: a non-empty list opens the results
        ' form and an empty one shows a message; any other status does nothing here.
        Dim information As String = ""

        ' if everything turned out OK...
        If Status = "OK" Then
            ' retrieve the optimal rations
            ' show the optimized result and let the user decide what to do with the 
            ' optimized rations
            If Opt.OptRations Is Nothing = False Then
                If Opt.OptRations.Count > 0 Then
                    Call OpCenter.ShowOptimizerResultsForm(C, Opt)
                Else
                    information = "No optimal rations could be found for the set of constraints" & _
                        " specified.  Please edit your constraints and try again."
                    MsgBox(information, MsgBoxStyle.Information, "No Optimal Rations Found")
                    Exit Sub
                End If
            End If
        End If
    End Sub

    '=================================================================================
    '' subroutine to handle the book-keeping amenities involved in providing feedback
    '' to the user on the optimization progress
    '=================================================================================
    Private Sub Opt_Progress(ByVal Amt As Integer, ByVal msg As String) Handles Opt.Progress
        ' An amount from 1 to the bar's Maximum (1000 in the designer) is a step in progress;
        ' zero, negative or larger amounts mark the end of the run.
        If Amt > 0 And Amt <= prgOpt.Maximum Then
            ' we're returning incremental progress updates (not a complete status)
            prgOpt.Visible = True

            ' increment the progress bar and the text beside it
            Dim i As Integer
            ' Steps the bar up to Amt one unit at a time; from 100 to 250 it sets every value in
            ' between, and an Amt below the current value leaves the bar as it is.
            For i = prgOpt.Value To Amt
                prgOpt.Value = i
            Next i

            lblOptProgress.Text = msg
            If lblOptProgress.Width < btnCancel.Width Then
                ' Centres the label under btnCancel; with the button at 823 and 237 wide, a label
                ' 101 wide gets Left 891, and a wider label overhangs both sides equally.
                lblOptProgress.Left = btnCancel.Left + (btnCancel.Width - lblOptProgress.Width) / 2
            Else
                lblOptProgress.Left = btnCancel.Left - (lblOptProgress.Width - btnCancel.Width) / 2
            End If

        Else
            ' we're returning a complete status update (finished)

            ' IncrPrgBar for the remaining iterations (makes progress bar move smoothly
            ' til complete)
            Dim i As Integer
            ' Runs the bar up to Maximum before hiding it, and the empty inner loop only adds a
            ' short delay between steps.
            For i = prgOpt.Value To prgOpt.Maximum
                prgOpt.Value = i
                For j As Integer = 1 To 1000
                Next j
            Next i

            ' update the progress bar text 
            lblOptProgress.Text = msg

            ' pause for a even dramatic effect before making the progress bar/text disappear
            For j As Integer = 1 To 1000
            Next j

            ' hide progress bar and label
            prgOpt.Visible = False

            ' reset progress bar to 0 without returning to the user
            prgOpt.Value = 0

            ' reset label
            lblOptProgress.Text = ""

        End If
        ' Refresh forces an immediate repaint so the bar and label changes show at once.
        Refresh()
    End Sub

    '=================================================================================
    ' event that handles resetting the nutrient and feeds constraints back to their 
    ' original values
    '=================================================================================
    Private Sub btnResetConstraints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetConstraints.Click
        ' Only OK continues; CreateNCs and CreateFCs rebuild the constraints inside Opt, and
        ' SetUpConstraints then redraws both sheets and resets the DMI choice to the minimum.
        Dim res As MsgBoxResult

        Dim information As String = "Are you sure you wish to reset all of the nutrient and feed constraints?" & vbCrLf & vbCrLf & _
            "This action is NOT recoverable."
        res = MsgBox(information, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Confirm Action")

        ' if the user cancels out, get out
        If res = MsgBoxResult.Cancel Then Exit Sub

        ' reset the nutrient and feed constraints
        Call Opt.CreateNCs()
        Call Opt.CreateFCs()

        ' re-do the spreadsheet
        Call SetUpConstraints()
    End Sub

    '=================================================================================
    ' event that handles resetting the feed costs back to their original values
    '=================================================================================
    Private Sub btnResetFeedCosts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetFeedCosts.Click
        ' Resets only the cost of each feed constraint and keeps its Selected flag, Min and Max.
        Dim res As MsgBoxResult

        Dim information As String = "Are you sure you wish to reset all of the feed costs?" & vbCrLf & vbCrLf & _
            "This action is NOT recoverable."
        res = MsgBox(information, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Confirm Action")

        ' if the user cancels out, get out
        If res = MsgBoxResult.Cancel Then Exit Sub

        ' reset the feed constraints
        Dim val As Single
        Dim FC, newFC As FeedConstraint
        Dim feedID As String

        ' load feed constraints
        For row As Integer = 0 To Opt.FCs.Count - 1
            FC = Opt.FCs(row)
            feedID = FC.FeedID

            ' set user-defined cost to the feed's base price
            If TypeOf Farm.Feeds(feedID) Is clsFeed Then
                val = CType(Farm.Feeds(feedID), clsFeed).BasePrice
            ElseIf TypeOf Farm.Feeds(feedID) Is clsComposite Then
                val = CType(Farm.Feeds(feedID), clsComposite).BasePrice
            End If

            ' reset the feed constraints' cost
            With newFC
                .FeedID = feedID
                .Selected = FC.Selected
                .Cost = val
                .Min = FC.Min
                .Max = FC.Max
            End With

            ' put it back in opt
            Opt.FCs(row) = newFC

        Next row

        ' re-do the spreadsheet
        Call SetUpFeedsSheet()
    End Sub

    '=================================================================================
    ' event that handles resetting the group's recipe back to the original recipe
    '=================================================================================
    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        ' Restores the group's recipe from orgRecipe, then points every animal on the farm whose
        ' recipe has the same name at the farm's copy, and refreshes the recipes form.
        Dim res As MsgBoxResult
        Dim cName As String
        Dim lName As String
        Dim amt As Single
        Dim i, j, k As Integer

        Dim recName As String = orgRecipe.Name

        Dim information As String = "Are you sure you wish to reset the recipe of this group?"
        res = MsgBox(information, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Confirm Recipe Reset")

        ' if the user cancels out, get out
        If res = MsgBoxResult.Cancel Then Exit Sub

        ' reset the recipe for the entire group
        Dim arrFds As ArrayList = New ArrayList
        ' The list holds the original dry matter percentages in feed order; an empty recipe passes
        ' an empty list to EditRecipe.
        If orgRecipe.Feeds.Count > 0 Then
            For i = 0 To orgRecipe.Feeds.Count - 1
                amt = orgRecipe.perDM(i)
                arrFds.Add(amt)
            Next i
        End If
        EditRecipe(recName, arrFds, True)

        ' remove the copies of the recipe attached to the animals and replace them 
        ' with the array in the farm (the original)
        For j = 0 To Farm.Locations.Count - 1
            ' retrieve the cattle names within the location
            lName = Farm.LocationNames(j)
            ' Walks every location and every animal in it, not only the current group.
            For k = 0 To Farm.Locations(lName).CattleNames.Count - 1
                ' retrieve the animal name
                cName = Farm.Locations(lName).CattleNames(k)
                ' Animals with no recipe are skipped, and matching is by recipe name only.
                If Farm.Locations(lName).Cattle(cName).Recipe Is Nothing = False Then
                    If Farm.Locations(lName).Cattle(cName).Recipe.Name = recName Then
                        Farm.Locations(lName).Cattle(cName).Recipe = Farm.Recipes(recName)
                    End If
                End If
            Next k
        Next j

        ' set up the ration by feed group interface to display the group's original recipe
        RecipesForm.SetUpForCattle(curLocation, curCattle)

    End Sub

    '=================================================================================
    ' event that handles when the user presses the cancel button
    '=================================================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, which saves the constraints, and FormClosed, which clears
        ' the global form reference.
        Me.Close()
    End Sub

    '=================================================================================
    ' event that handles when the user selects the expected minimum intake
    '=================================================================================
    Private Sub radMinDMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radMinDMI.Click
        ' Uses the smaller of the two predictions as the first constraint's base; with PredDMI 22
        ' and PredDMI_NRC 24 the base is 22, and equal values take PredDMI_NRC.
        If radMinDMI.Checked = True Then
            txtUserDMI.Enabled = False
            Dim nc As NutrientConstraint = New NutrientConstraint
            nc = Opt.NCs(0)
            If C.PredDMI < C.PredDMI_NRC Then
                nc.Base = C.PredDMI
            Else
                If C.PredDMI_NRC <> 0 Then
                    nc.Base = C.PredDMI_NRC
                Else
                    nc.Base = C.PredDMI
                End If
            End If
            Opt.NCs(0) = nc
            fpConstraints.Sheets(0).Cells(0, 2).Value = Format(DisplayWeight(Opt.NCs(0).Base), "0.00")
        End If
    End Sub

    '=================================================================================
    ' event that handles when the user selects the expected maximum intake
    '=================================================================================
    Private Sub radMaxDMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radMaxDMI.Click
        ' Uses the larger of the two predictions; with PredDMI 22 and PredDMI_NRC 24 the base is
        ' 24, and equal values take PredDMI.
        If radMaxDMI.Checked = True Then
            txtUserDMI.Enabled = False
            Dim nc As NutrientConstraint = New NutrientConstraint
            nc = Opt.NCs(0)
            If C.PredDMI_NRC > C.PredDMI Then
                nc.Base = C.PredDMI_NRC
            Else
                nc.Base = C.PredDMI
            End If
            Opt.NCs(0) = nc
            fpConstraints.Sheets(0).Cells(0, 2).Value = Format(DisplayWeight(Opt.NCs(0).Base), "0.00")
        End If
    End Sub

    '=================================================================================
    ' event that handles when the user selects a user-defined intake
    '=================================================================================
    Private Sub radUserDMI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radUserDMI.Click
        ' Enables the text box and applies its current text to the first constraint's base
        ' straight away.
        If radUserDMI.Checked = True Then
            txtUserDMI.Enabled = True
            Dim nc As NutrientConstraint = New NutrientConstraint
            nc = Opt.NCs(0)
            nc.Base = RetrieveWeight(txtUserDMI.Text)
            Opt.NCs(0) = nc
            fpConstraints.Sheets(0).Cells(0, 2).Value = Format(DisplayWeight(Opt.NCs(0).Base), "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Remembers the text when the box gains focus, so TextChanged can restore it.
    ''' </summary>
    Private Sub txtUserDMI_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserDMI.Enter
        prevUserStr = sender.text
    End Sub

    Private Sub txtUserDMI_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserDMI.TextChanged
        Dim NotOkay As Boolean = False
        ' Empty, non-numeric or negative text is replaced with prevUserStr, so the box cannot be
        ' cleared and a lone "-" is undone at once.
        If Not IsNumeric(sender.text) Then
            NotOkay = True
        Else
            If CSng(sender.text) < 0 Then
                NotOkay = True
            End If
        End If

        If NotOkay Then
            ' Setting Text raises TextChanged again, which then checks the restored string.
            sender.text = prevUserStr
            sender.SelectAll()
            Exit Sub
        End If

        ' Runs on every accepted keystroke, so typing "25" stores a base of 2 and then 25.
        Dim nc As NutrientConstraint = New NutrientConstraint
        nc = Opt.NCs(0)
        nc.Base = RetrieveWeight(txtUserDMI.Text)
        Opt.NCs(0) = nc

        fpConstraints.Sheets(0).Cells(0, 2).Value = Format(DisplayWeight(Opt.NCs(0).Base), "0.00")

    End Sub

    ''' <summary>
    ''' Hands the edited constraints to OpCenter under this group's location and name before the
    ''' form closes.
    ''' </summary>
    Private Sub frmOptimizer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        OpCenter.SetOptimizerConstraints(C.Location, C.Name, Opt)
    End Sub

    ''' <summary>
    ''' Clears the main form's reference to this window, and any exception from doing so is ignored.
    ''' </summary>
    Private Sub frmOptimizer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            CNCPS_Main.OptimizerForm = Nothing
        Catch ex As Exception

        End Try
    End Sub
End Class
