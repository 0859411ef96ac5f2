Imports NMath
Imports CNCPS_Class_Library

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads: it sets the Enter-key behaviour of the recipe grid and turns
    ''' on double buffering. Recipe data is loaded later by SetUp or SetUp_in_Background.
    ''' </summary>
    Private Sub frmRecipes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' People expect that when they hit "Enter", the active cell will become the next cell down.
        ' This is not the default in .Net, but can be simulated using the following.
        Dim im As New InputMap
        ' GetInputMap returns the key map that applies while focus is anywhere inside the spread.
        ' Each Put call then overrides the action bound to that keystroke.
        im = fpRecipe.GetInputMap(InputMapMode.WhenAncestorOfFocused)
        im.Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextRow)
        ' Ctrl+Enter is bound to no action, which leaves plain Enter as the only key that moves to
        ' the next row.
        im.Put(New Keystroke(Keys.Enter, Keys.Control), SpreadActions.None)

        ' Double buffering reduces flicker when the grids and panels are repainted.
        DoubleBuffered = True
    End Sub

    ''' <summary>
    ''' Fills the recipe combo, rebuilds the menus, chooses the results view, selects a recipe and
    ''' sizes the form. Each step advances the main progress bar by 5. With an empty RName the
    ''' recipe comes from the current cattle group; otherwise RName is selected by name.
    ''' </summary>
    Public Sub SetUp(Optional ByVal RName As String = "")

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Y As Single
        MainForm.IncrementProgress(5)

        ' The combo is cleared first, so calling SetUp again reloads the recipe names instead of
        ' adding duplicates.
        cboRecipe.Items.Clear()
        MainForm.IncrementProgress(5)

        ' If Recipes is Nothing or there are no names, the combo stays empty. Names are added in
        ' their RecipeNames order, so combo index i matches RecipeNames(i).
        If Not Farm.Recipes Is Nothing Then
            If Farm.RecipeNames.Count > 0 Then
                For i = 0 To Farm.RecipeNames.Count - 1
                    cboRecipe.Items.Add(Farm.RecipeNames(i))
                    ' Each recipe adds one progress step, so the total depends on the recipe
                    ' count. Seven fixed steps give 35, and three recipes add 15 more, for 50.
                    MainForm.IncrementProgress(5)
                Next i
            End If
        End If
        SetUpMenus()
        MainForm.IncrementProgress(5)


        If UsePrintPreview Then
            panSumResults.Visible = False

            PrntPreview.Dock = DockStyle.Fill
            PrntPreview.Visible = True
            MainForm.IncrementProgress(5)
        Else
            panSumResults.Visible = True
            panSumResults.Dock = DockStyle.Fill
            fpSumResults.Visible = True
            PrntPreview.Visible = False
            ' Every column on every sheet of fpSumResults is marked Locked, so the summary acts as
            ' read-only output.
            For j = 0 To fpSumResults.Sheets.Count - 1
                For k = 0 To fpSumResults.Sheets(j).Columns.Count - 1
                    fpSumResults.Sheets(j).Columns(k).Locked = True
                Next
            Next
            MainForm.IncrementProgress(5)
        End If

        If RName = "" Then
            ' SetUpForCattle picks the cattle group's recipe and also fills the recipe grid, the
            ' fed-to list and the results.
            SetUpForCattle(OpCenter.curLocation, OpCenter.curCattle)
            MainForm.IncrementProgress(5)
        Else
            Try
                ' This branch does not call SetUpForCattle itself. If setting the selection
                ' throws, the first recipe in the list is selected instead.
                cboRecipe.SelectedItem = RName
            Catch ex As Exception
                cboRecipe.SelectedIndex = 0
            End Try
            MainForm.IncrementProgress(5)
        End If

        ' The window state is set to Normal first, so the Size and Location set below take visible
        ' effect.
        Me.WindowState = FormWindowState.Normal
        ' Y is the main window's client height minus its tool strip, menu strip and status strip.
        ' For example, 800 minus (25 + 24 + 22) gives 729.
        Y = MainForm.ClientSize.Height - (MainForm.ToolStrip.Height + MainForm.MenuStrip.Height + MainForm.StatusStrip.Height)
        ' The form takes 95% of each dimension. With a client width of 1000 and Y of 729, the size
        ' becomes 950 by 693, because 692.55 rounds to 693 when converted to Integer.
        Me.Size = New Size(0.95 * MainForm.ClientSize.Width, 0.95 * Y)
        Me.Location = New Point(5, 5)
        MainForm.IncrementProgress(5)

        Me.Text = "Recipes"
        lblRecipe.Text = "Recipe"
        lblCattle.Text = "Cattle"
        MainForm.IncrementProgress(5)
    End Sub
    ''' <summary>
    ''' Performs the same list, menu and recipe-selection steps as SetUp, but without progress
    ''' updates, without switching the results view, and without resizing or relabelling the form.
    ''' </summary>
    Public Sub SetUp_in_Background(Optional ByVal RName As String = "")

        Dim i As Integer

        cboRecipe.Items.Clear()

        If Not Farm.Recipes Is Nothing Then
            If Farm.RecipeNames.Count > 0 Then
                For i = 0 To Farm.RecipeNames.Count - 1
                    cboRecipe.Items.Add(Farm.RecipeNames(i))
                Next i
            End If
        End If
        SetUpMenus()

        If RName = "" Then
            SetUpForCattle(OpCenter.curLocation, OpCenter.curCattle)
        Else
            Try
                cboRecipe.SelectedItem = RName
            Catch ex As Exception
                cboRecipe.SelectedIndex = 0
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds eight parallel menu trees: create, assign, select and copy, each under both the tsm
    ''' roots and the con_ roots. Every tree has one item per location, with one leaf per cattle
    ''' group beneath it.
    ''' </summary>
    Public Sub SetUpMenus()
        Dim i As Integer
        Dim CattleName As String

        'Context Menu for Recipe Spread
        tsmCreateRecipe.DropDownItems.Clear()
        ' All eight roots are cleared first, so each call rebuilds the trees from the current Farm
        ' locations and cattle instead of appending to the old items.
        tsmAssignRecipe.DropDownItems.Clear()
        tsmSelectRecipe.DropDownItems.Clear()
        tsmCopyRecipe.DropDownItems.Clear()

        con_tsmCreateRecipe.DropDownItems.Clear()
        con_tsmAssignRecipe.DropDownItems.Clear()
        con_tsmSelectRecipe.DropDownItems.Clear()
        con_tsmCopyRecipe.DropDownItems.Clear()

        Dim conmenu_cat_item As ToolStripMenuItem
        Dim conmenu_Lct As ToolStripMenuItem
        Dim conmenu_Ass_cat_item As ToolStripMenuItem
        Dim conmenu_Ass_Lct As ToolStripMenuItem
        Dim conmenu_Sel_Cat_item As ToolStripMenuItem
        Dim conmenu_Sel_Lct As ToolStripMenuItem
        Dim conmenu_Copy_cat_item As ToolStripMenuItem
        Dim conmenu_Copy_Lct As ToolStripMenuItem

        Dim tsm_Create_Cattle As ToolStripMenuItem
        Dim tsm_Assign_Cattle As ToolStripMenuItem
        Dim tsm_Select_Cattle As ToolStripMenuItem
        Dim tsm_Copy_Cattle As ToolStripMenuItem
        Dim con_Create_Cattle As ToolStripMenuItem
        Dim con_Assign_Cattle As ToolStripMenuItem
        Dim con_Select_Cattle As ToolStripMenuItem
        Dim con_Copy_Cattle As ToolStripMenuItem

        ' Each location name becomes a submenu under all eight roots. The eight location items are
        ' separate objects that all carry the same Text.
        For i = 0 To Farm.LocationNames.Count - 1
            conmenu_Lct = New ToolStripMenuItem
            conmenu_Lct.Text = Farm.LocationNames(i)
            tsmCreateRecipe.DropDownItems.Add(conmenu_Lct)

            conmenu_Ass_Lct = New ToolStripMenuItem
            conmenu_Ass_Lct.Text = Farm.LocationNames(i)
            tsmAssignRecipe.DropDownItems.Add(conmenu_Ass_Lct)

            conmenu_Sel_Lct = New ToolStripMenuItem
            conmenu_Sel_Lct.Text = Farm.LocationNames(i)
            tsmSelectRecipe.DropDownItems.Add(conmenu_Sel_Lct)

            conmenu_Copy_Lct = New ToolStripMenuItem
            conmenu_Copy_Lct.Text = Farm.LocationNames(i)
            tsmCopyRecipe.DropDownItems.Add(conmenu_Copy_Lct)

            conmenu_cat_item = New ToolStripMenuItem
            conmenu_cat_item.Text = Farm.LocationNames(i)
            con_tsmCreateRecipe.DropDownItems.Add(conmenu_cat_item)

            conmenu_Ass_cat_item = New ToolStripMenuItem
            conmenu_Ass_cat_item.Text = Farm.LocationNames(i)
            con_tsmAssignRecipe.DropDownItems.Add(conmenu_Ass_cat_item)

            conmenu_Sel_Cat_item = New ToolStripMenuItem
            conmenu_Sel_Cat_item.Text = Farm.LocationNames(i)
            con_tsmSelectRecipe.DropDownItems.Add(conmenu_Sel_Cat_item)

            conmenu_Copy_cat_item = New ToolStripMenuItem
            conmenu_Copy_cat_item.Text = Farm.LocationNames(i)
            con_tsmCopyRecipe.DropDownItems.Add(conmenu_Copy_cat_item)

            ' Cattle names are read from the location looked up by its name. A location with no
            ' cattle still appears, but as a submenu with no leaves.
            For Each CattleName In Farm.Locations(Farm.LocationNames(i)).CattleNames
                tsm_Create_Cattle = New ToolStripMenuItem
                tsm_Create_Cattle.Text = CattleName
                ' A leaf carries only the cattle name as its Text, and its parent item carries the
                ' location name. Those two texts are the only thing that distinguishes one leaf
                ' from another.
                conmenu_Lct.DropDownItems.Add(tsm_Create_Cattle)
                ' Every new leaf gets exactly one handler, and the create leaves under both roots
                ' share this handler. The same pattern applies to the assign, select and copy
                ' leaves.
                AddHandler tsm_Create_Cattle.Click, AddressOf tsmCreateRecipeLocations_Cattle_Click

                tsm_Assign_Cattle = New ToolStripMenuItem
                tsm_Assign_Cattle.Text = CattleName
                conmenu_Ass_Lct.DropDownItems.Add(tsm_Assign_Cattle)
                AddHandler tsm_Assign_Cattle.Click, AddressOf tsmAssignRecipeLocations_Cattle_Click

                tsm_Select_Cattle = New ToolStripMenuItem
                tsm_Select_Cattle.Text = CattleName
                conmenu_Sel_Lct.DropDownItems.Add(tsm_Select_Cattle)
                AddHandler tsm_Select_Cattle.Click, AddressOf tsmSelectRecipeLocations_Cattle_Click

                tsm_Copy_Cattle = New ToolStripMenuItem
                tsm_Copy_Cattle.Text = CattleName
                conmenu_Copy_Lct.DropDownItems.Add(tsm_Copy_Cattle)
                AddHandler tsm_Copy_Cattle.Click, AddressOf tsmCopyRecipeLocations_Cattle_Click

                con_Create_Cattle = New ToolStripMenuItem
                con_Create_Cattle.Text = CattleName
                conmenu_cat_item.DropDownItems.Add(con_Create_Cattle)
                AddHandler con_Create_Cattle.Click, AddressOf tsmCreateRecipeLocations_Cattle_Click

                con_Assign_Cattle = New ToolStripMenuItem
                con_Assign_Cattle.Text = CattleName
                conmenu_Ass_cat_item.DropDownItems.Add(con_Assign_Cattle)
                AddHandler con_Assign_Cattle.Click, AddressOf tsmAssignRecipeLocations_Cattle_Click

                con_Select_Cattle = New ToolStripMenuItem
                con_Select_Cattle.Text = CattleName
                conmenu_Sel_Cat_item.DropDownItems.Add(con_Select_Cattle)
                AddHandler con_Select_Cattle.Click, AddressOf tsmSelectRecipeLocations_Cattle_Click

                con_Copy_Cattle = New ToolStripMenuItem
                con_Copy_Cattle.Text = CattleName
                conmenu_Copy_cat_item.DropDownItems.Add(con_Copy_Cattle)
                AddHandler con_Copy_Cattle.Click, AddressOf tsmCopyRecipeLocations_Cattle_Click
            Next     'CattleNames
        Next   'LocationNames

    End Sub

    ''' <summary>
    ''' Refreshes the display only when the named group is the one currently shown. For example,
    ''' ("Barn", "Heifers") does nothing while curLocation is "Barn" and curCattle is "Cows".
    ''' </summary>
    Public Sub UpdateOutput(ByVal LocationName As String, ByVal CattleName As String)
        If LocationName = OpCenter.curLocation And CattleName = OpCenter.curCattle Then
            SetUpForCattle(LocationName, CattleName)
        End If
    End Sub
    ''' <summary>
    ''' Decides the recipe to show, stores it in OpCenter.curRecipe, and then fills the grid and the
    ''' fed-to list, evaluates the cattle and shows the results, in that order.
    ''' </summary>
    Public Sub SetUpForCattle(ByVal LocationName As String, ByVal CattleName As String)
        Dim i As Integer
        SettingUp = True

        ' There are three outcomes. A known group with a recipe shows that recipe. A known group
        ' without a recipe shows no selection and sets curRecipe to "". An unknown group or an
        ' empty name shows the first recipe, or nothing if the list is empty.
        If LocationName <> "" And CattleName <> "" Then
            ' AndAlso ensures the Cattle lookup runs only after the location is known to exist.
            If Farm.Locations.Contains(LocationName) AndAlso Farm.Locations(LocationName).Cattle.Contains(CattleName) Then
                If Not IsNothing(Farm.Locations(LocationName).Cattle(CattleName).Recipe) Then
                    cboRecipe.SelectedItem = Farm.Locations(LocationName).Cattle(CattleName).Recipe.Name
                    ' curRecipe is read back from the combo, so it matches what the combo actually
                    ' shows.
                    OpCenter.curRecipe = cboRecipe.SelectedItem
                Else
                    OpCenter.curRecipe = ""
                    Try
                        ' The empty Catch blocks discard any exception raised while the selection
                        ' changes, including one thrown by code that reacts to the change.
                        cboRecipe.SelectedIndex = -1
                    Catch ex As Exception

                    End Try
                End If
            Else
                If cboRecipe.Items.Count > 0 Then
                    Try
                        cboRecipe.SelectedIndex = 0
                        OpCenter.curRecipe = cboRecipe.SelectedItem
                    Catch ex As Exception
                    End Try
                Else
                    OpCenter.curRecipe = ""
                    Try
                        cboRecipe.SelectedIndex = -1
                    Catch ex As Exception

                    End Try
                End If
            End If
        Else
            If cboRecipe.Items.Count > 0 Then
                Try
                    cboRecipe.SelectedIndex = 0
                    OpCenter.curRecipe = cboRecipe.SelectedItem
                Catch ex As Exception

                End Try
            Else
                OpCenter.curRecipe = ""
                Try
                    cboRecipe.SelectedIndex = -1
                Catch ex As Exception

                End Try
            End If
        End If

        ' TotalDMFed is omitted here, so FillRecipeGrid reads it from the current OpCenter cattle.
        FillRecipeGrid(OpCenter.curRecipe)

        ' The fed-to text has the form "Location.Cattle", such as "Barn.Cows". The list is rebuilt
        ' only when that text differs.
        If cboFedTo.Text <> LocationName & "." & CattleName Then
            SetUpFedToList(OpCenter.curRecipe, LocationName, CattleName, False)
        End If

        ' This fallback runs after the grid and the fed-to list were already built with the empty
        ' names. Only the evaluation and the results use the current OpCenter names.
        If LocationName = "" And CattleName = "" Then
            If OpCenter.curLocation <> "" Then LocationName = OpCenter.curLocation
            If OpCenter.curCattle <> "" Then CattleName = OpCenter.curCattle
        End If

        EvaluateCattle(LocationName, CattleName)
        ' Results are shown only when both names are known; otherwise the results view is left as
        ' it was.
        If LocationName <> "" And CattleName <> "" Then SetUpResults(LocationName, CattleName)
        Dim VisibleColumnWidth As Integer = 0
        With fpRecipe.Sheets(0)
            For i = 0 To .Columns.Count - 1
                VisibleColumnWidth += .Columns(i).Width
            Next
        End With
        ' SettingUp is cleared last, after the evaluation and the results are complete.
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Rebuilds sheet 0 for the named recipe. Dry-matter and as-fed amounts are scaled to
    ''' TotalDMFed, and a value of 0 means the current cattle group's total dry matter fed is used.
    ''' </summary>
    Public Sub FillRecipeGrid(ByVal RecipeName As String, Optional ByVal TotalDMFed As Single = 0)
        Dim FeedIDs As ArrayList
        Dim FeedList As ArrayList
        Dim i As Integer
        Dim FeedID As String
        Dim FeedType As String
        Dim Decimals As String
        Dim FeedCellType As NumberCellType
        Dim HighestDecimal As Integer
        Dim TotalBoxStyle As NumberCellType
        Dim SheetIndex As Integer = -1
        Dim ColSum As Single

        ColSum = 0
        FeedList = New ArrayList
        FeedIDs = New ArrayList
        fpRecipe.SuspendLayout()

        ' The current group's total is used only when both current names are set and no total was
        ' passed. Any nonzero argument takes priority.
        If Not OpCenter.curLocation = "" And Not OpCenter.curCattle = "" And TotalDMFed = 0 Then
            If Not Farm.Locations(OpCenter.curLocation).Cattle(OpCenter.curCattle) Is Nothing Then TotalDMFed = Farm.Locations(OpCenter.curLocation).Cattle(OpCenter.curCattle).TotalDMFed
        End If

        ' The header cells do not wrap, so unit labels such as "lbs/day (DM)" stay on one line.
        Dim ccht As New GeneralCellType
        ccht.WordWrap = False
        fpRecipe.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded

        ' In these modes, typing replaces the cell's contents, and the active cell stays in edit
        ' mode as the user moves between cells.
        fpRecipe.EditModeReplace = True
        fpRecipe.EditModePermanent = True

        fpRecipe.Sheets(0).ColumnHeader.Rows(0).CellType = ccht

        fpRecipe.Sheets(0).Columns.Count = 3

        fpRecipe.Sheets(0).RowHeader.Visible = False
        fpRecipe.Sheets(0).Columns(0).Label = "Feed-ID"
        If Settings.Metric Then
            fpRecipe.Sheets(0).Columns(1).Label = "kg/day (DM)"
        Else
            fpRecipe.Sheets(0).Columns(1).Label = "lbs/day (DM)"
        End If
        If Settings.Metric Then
            fpRecipe.Sheets(0).Columns(2).Label = "kg/day (AF)"
        Else
            fpRecipe.Sheets(0).Columns(2).Label = "lbs/day (AF)"
        End If
        fpRecipe.Sheets(0).ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
        ' Any old rows are removed before the sheet is rebuilt.
        fpRecipe.Sheets(0).Rows.Count = 0

        fpRecipe.Sheets(0).Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
        fpRecipe.Sheets(0).Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
        fpRecipe.Sheets(0).Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center

        fpRecipe.Sheets(0).AlternatingRows(0).BackColor = Settings.OddRowColor
        fpRecipe.Sheets(0).AlternatingRows(1).BackColor = Settings.EvenRowColor

        ' If the recipe is not found, or it has no feeds, the grid shows 20 blank locked rows with
        ' columns at 1.4 times their preferred width. The method then exits without calling
        ' ResizeRecipesSpread.
        If IsNothing(Farm.Recipes(RecipeName)) Then
            fpRecipe.Sheets(0).Rows.Count = 20
            fpRecipe.Sheets(0).Columns(0).Width = 1.4 * fpRecipe.Sheets(0).Columns(0).GetPreferredWidth()
            fpRecipe.Sheets(0).Columns(1).Width = 1.4 * fpRecipe.Sheets(0).Columns(1).GetPreferredWidth()
            fpRecipe.Sheets(0).Columns(2).Width = 1.4 * fpRecipe.Sheets(0).Columns(2).GetPreferredWidth()
            ExtendFirstColumn(fpRecipe, 0)
            fpRecipe.Sheets(0).Columns(0).Locked = True
            fpRecipe.Sheets(0).Columns(1).Locked = True
            fpRecipe.Sheets(0).Columns(2).Locked = True
            fpRecipe.ResumeLayout()
            Exit Sub
        Else
            If Farm.Recipes(RecipeName).Feeds.Count = 0 Then
                fpRecipe.Sheets(0).Rows.Count = 20
                fpRecipe.Sheets(0).Columns(0).Width = 1.4 * fpRecipe.Sheets(0).Columns(0).GetPreferredWidth()
                fpRecipe.Sheets(0).Columns(1).Width = 1.4 * fpRecipe.Sheets(0).Columns(1).GetPreferredWidth()
                fpRecipe.Sheets(0).Columns(2).Width = 1.4 * fpRecipe.Sheets(0).Columns(2).GetPreferredWidth()
                ExtendFirstColumn(fpRecipe, 0)
                fpRecipe.Sheets(0).Columns(0).Locked = True
                fpRecipe.Sheets(0).Columns(1).Locked = True
                fpRecipe.Sheets(0).Columns(2).Locked = True
                fpRecipe.ResumeLayout()
                Exit Sub
            End If
        End If
        ' The columns are unlocked while the rows are filled. Column 0 is locked again at the end,
        ' so Feed-IDs are never editable.
        fpRecipe.Sheets(0).Columns(0).Locked = False
        fpRecipe.Sheets(0).Columns(1).Locked = False
        fpRecipe.Sheets(0).Columns(2).Locked = False
        fpRecipe.Sheets(0).Rows.Count = 0

        HighestDecimal = 0
        ' FeedList receives the dry-matter list and FeedIDs receives the as-fed list. Both are
        ' indexed like the recipe's Feeds, so entry i belongs to get_FeedID(i).
        FeedList = Farm.Recipes(RecipeName).Get_DMamts(TotalDMFed)
        FeedIDs = Farm.Recipes(RecipeName).Get_AFamts(TotalDMFed)
        For i = 0 To Farm.Recipes(RecipeName).Feeds.Count - 1
            FeedID = Farm.Recipes(RecipeName).FeedID(i)

            ' A clsFeed whose type contains "Forage" counts as Forage, one containing "Min/Vit" or
            ' "Additive" counts as MinVit, and any other clsFeed counts as Conc. A feed entry that
            ' is not a clsFeed counts as MinVit. Because "Forage" is tested first, a type
            ' containing both "Forage" and "Additive" counts as Forage.
            If TypeOf Farm.Feeds(FeedID) Is clsFeed Then
                FeedType = CType(Farm.Feeds(FeedID), clsFeed).FeedType
                If FeedType.Contains("Forage") Then
                    FeedType = "Forage"
                ElseIf FeedType.Contains("Min/Vit") Then
                    FeedType = "MinVit"
                ElseIf FeedType.Contains("Additive") Then
                    FeedType = "MinVit"
                Else
                    FeedType = "Conc"
                End If
            Else
                FeedType = "MinVit"
            End If


            ' Rows are added one at a time, so row i always holds feed i.
            fpRecipe.Sheets(0).Rows.Count += 1


            fpRecipe.Sheets(0).Cells(i, 0).Value = FeedID

            Select Case FeedType
                Case "Forage"
                    Decimals = Settings.ForagesDecimalStr
                Case "Conc"
                    Decimals = Settings.ConcDecimalStr
                Case Else
                    Decimals = Settings.MinVitDecimalStr
            End Select
            ' Maps the setting's format string to a cell type and raises HighestDecimal to the
            ' largest precision seen. Any unrecognised string uses four decimals. For example,
            ' forages at "0.0" and concentrates at "0.00" give HighestDecimal = 2.
            Select Case Decimals
                Case "0"
                    FeedCellType = Decimal0Cell
                Case "0.0"
                    FeedCellType = Decimal1Cell
                    If HighestDecimal < 1 Then HighestDecimal = 1
                Case "0.00"
                    FeedCellType = Decimal2Cell
                    If HighestDecimal < 2 Then HighestDecimal = 2
                Case "0.000"
                    FeedCellType = Decimal3Cell
                    If HighestDecimal < 3 Then HighestDecimal = 3
                Case Else
                    FeedCellType = Decimal4Cell
                    If HighestDecimal < 4 Then HighestDecimal = 4
            End Select

            fpRecipe.Sheets(0).Cells(i, 1).CellType = FeedCellType
            fpRecipe.Sheets(0).Cells(i, 1).Value = DisplayWeight(FeedList(i))
            fpRecipe.Sheets(0).Cells(i, 1).Locked = False

            fpRecipe.Sheets(0).Cells(i, 2).CellType = FeedCellType
            fpRecipe.Sheets(0).Cells(i, 2).Value = DisplayWeight(FeedIDs(i))
            fpRecipe.Sheets(0).Cells(i, 2).Locked = False
        Next i

        ' The Total row uses the most precise format found in any feed row, so it never shows
        ' fewer decimals than its parts.
        Select Case HighestDecimal
            Case 0
                TotalBoxStyle = Decimal0Cell
            Case 1
                TotalBoxStyle = Decimal1Cell
            Case 2
                TotalBoxStyle = Decimal2Cell
            Case 3
                TotalBoxStyle = Decimal3Cell
            Case Else
                TotalBoxStyle = Decimal4Cell
        End Select

        ' The two added rows are a blank separator and the Total row, which is the last row. With
        ' 5 feeds, rows 0 to 4 are feeds, row 5 is blank and row 6 is Total.
        fpRecipe.Sheets(0).Rows.Count += 2
        fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 0).Value = "Total"
        fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 0).Locked = True

        fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 1).CellType = TotalBoxStyle
        ' The dry-matter total shows TotalDMFed itself, not a sum of the cells above it.
        fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 1).Value = DisplayWeight(TotalDMFed)
        fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 1).Locked = False

        fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 2).CellType = TotalBoxStyle
        ' The recipe is cast to clsRecipe so that Get_TotalAsFed can give the as-fed total for the
        ' same TotalDMFed.
        fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 2).Value = DisplayWeight(CType(Farm.Recipes(RecipeName), clsRecipe).Get_TotalAsFed(TotalDMFed))
        fpRecipe.Sheets(0).Cells(fpRecipe.Sheets(0).Rows.Count - 1, 2).Locked = False
        SheetIndex = fpRecipe.Sheets(0).Rows.Count - 1

        ' The visibility of the dry-matter and as-fed columns follows the user's settings. Column
        ' 0 always stays visible.
        If Settings.Show_Recipes_Amt_DM Then
            fpRecipe.Sheets(0).Columns(1).Visible = True
        Else
            fpRecipe.Sheets(0).Columns(1).Visible = False
        End If

        If Settings.Show_Recipes_Amt_AF Then
            fpRecipe.Sheets(0).Columns(2).Visible = True
        Else
            fpRecipe.Sheets(0).Columns(2).Visible = False
        End If

        ' Thirty padding rows follow the Total row. With 5 feeds, the sheet has 7 + 30 = 37 rows.
        fpRecipe.Sheets(0).Rows.Count += 30

        ' The blank separator row is locked, and the loop locks the Total row and all padding
        ' rows.
        fpRecipe.Sheets(0).Rows(SheetIndex - 1).Locked = True

        For i = SheetIndex To fpRecipe.Sheets(0).Rows.Count - 1
            fpRecipe.Sheets(0).Rows(i).Locked = True
        Next
        fpRecipe.Sheets(0).Columns(0).Locked = True
        fpRecipe.Sheets(0).Rows(fpRecipe.Sheets(0).Rows.Count - 2).Locked = True
        ' Resizing happens only on this filled path; the empty-recipe exits above skip it.
        ResizeRecipesSpread()
        fpRecipe.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Sizes the grid height to fit all rows and sizes panRecipe's width to fit the visible
    ''' columns. The resizingGrid flag is raised while this runs.
    ''' </summary>
    Public Sub ResizeRecipesSpread()
        Dim i As Integer
        Dim Y As Integer
        Dim X As Integer
        resizingGrid = True
        Y = fpRecipe.Sheets(0).ColumnHeader.Rows(0).Height
        X = 0

        fpRecipe.SuspendLayout()
        fpRecipe.Dock = DockStyle.Fill

        ' The form is capped at the main window's client size.
        Me.MaximumSize = New Size(MainForm.ClientSize.Width, MainForm.ClientSize.Height)
        ' The height is the header plus each row with one extra pixel, plus 5. With a 20-pixel
        ' header and 37 rows of 20, this gives 20 + 37 × 21 = 797, so the height is 802.
        For i = 0 To fpRecipe.Sheets(0).Rows.Count - 1
            Y += (fpRecipe.Sheets(0).Rows(i).Height + 1)
        Next
        fpRecipe.Height = Y + 5
        ' Columns are sized at 1.05 times their preferred width, which is narrower than the 1.4
        ' used for the empty grid.
        fpRecipe.Sheets(0).Columns(0).Width = 1.05 * fpRecipe.Sheets(0).Columns(0).GetPreferredWidth()
        fpRecipe.Sheets(0).Columns(1).Width = 1.05 * fpRecipe.Sheets(0).Columns(1).GetPreferredWidth()
        fpRecipe.Sheets(0).Columns(2).Width = 1.05 * fpRecipe.Sheets(0).Columns(2).GetPreferredWidth()

        ' Each visible column adds its width plus 5. With widths of 80, 90 and 90 and both amount
        ' columns shown, X = 85 + 95 + 95 = 275.
        X = fpRecipe.Sheets(0).Columns(0).Width + 5
        If Settings.Show_Recipes_Amt_DM Then
            X += fpRecipe.Sheets(0).Columns(1).Width + 5
        End If
        If Settings.Show_Recipes_Amt_AF Then
            X += fpRecipe.Sheets(0).Columns(2).Width + 5
        End If

        ' The scrollbar width is added and the result is scaled by 1.1. With X = 275 and a
        ' 17-pixel scrollbar, 1.1 × 292 = 321.2, so the width is 321.
        panRecipe.Width = 1.1 * (X + SystemInformation.VerticalScrollBarWidth)
        ' ExtendColumn runs last, after the column widths and the panel width have been set.
        ExtendColumn(fpRecipe, 0, 0)
        fpRecipe.ResumeLayout()

        ' The flag is cleared only after every size change is done.
        resizingGrid = False
    End Sub


End Class
