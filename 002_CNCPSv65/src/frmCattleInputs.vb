''' <summary>
''' Keeps one grid sheet for the whole farm and, when the farm has more than one location, one extra
''' sheet per location, with each cattle group as a column and each input as a row. A single cell
''' edit goes through Input_Check to OpCenter.EditCattle, and then the group's column is redrawn
''' from the farm model. Create, cut, paste and delete rebuild whole sheets instead. Every rebuild
''' ends with SetUpMainMenu, so the drop-down menus list the same groups the sheets show.
''' </summary>
Public Class frmCattleInputs

    ''' <summary>
    ''' Value of the active cell at the moment edit mode began. Input_Check compares the new value
    ''' with it to spot a no-op. EditModeOff writes it back whenever an edit is rejected or
    ''' cancelled, or is made while noEditing is set.
    ''' </summary>
    Private holdVal As Object
    ''' <summary>
    ''' When True, Input_Check returns EXIT before any comparison, so EditModeOff puts the old value
    ''' back and nothing reaches OpCenter. SetUp leaves it False when it finishes.
    ''' </summary>
    Private SettingUp As Boolean
    ''' <summary>
    ''' Set True around sheet rebuilds and while the active sheet is changing. EditModeOff then
    ''' restores holdVal before validating, so Input_Check sees an unchanged value, returns OK and
    ''' calls nothing. As a result, an edit committed as a side effect of those operations is
    ''' undone.
    ''' </summary>
    Private noEditing As Boolean
    ''' <summary>
    ''' Cell position of the last CellClick. The context-menu handlers read the group from column
    ''' selCol, taking its header label as the group name and row 0 as its location. They therefore
    ''' act on whatever column was clicked last, not on the current active cell.
    ''' </summary>
    Private selRow, selCol As Integer
    ''' <summary>
    ''' Set by MouseDown when the right button is pressed. The next CellClick consumes it: only then
    ''' does CellClick update the context menu's enabled items, and it sets this back to False.
    ''' </summary>
    Private rtMouseBtn As Boolean = False

#Region " Combo Box Stuff "
    ''' <summary>
    ''' Each pair below holds the item texts and the combo cell type that shows them.
    ''' DefineComboBoxSettings fills both. The same cell type instance is assigned to every cell of
    ''' that kind on every sheet, so a change to one instance shows wherever it is used.
    ''' </summary>
    Private cboBooleanstr() As String
    Private cboBoolean As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboAnimalTypestr() As String
    Private cboAnimalType As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboBreedTypestr() As String
    Private cboBreedType As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboBreedingSystemstr() As String
    Private cboBreedingSystem As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboBreedstr As String()
    Private cboBreed As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboAdditivestr() As String
    Private cboAdditive As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboAdditiveDairystr() As String
    Private cboAdditiveDairy As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboCoatConditionstr() As String
    Private cboCoatCondition As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboPantingstr() As String
    Private cboPanting As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboSLstr() As String
    Private cboSL As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboPsgRateEqstr() As String
    Private cboPsgRateEq As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboPrt_B3str() As String
    Private cboPrt_B3 As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    ''' <summary>
    ''' Three gain-method lists. Replacement Heifer columns get all three options, Growing/Finishing
    ''' columns get the list without Target SWG, and every other animal type gets the list without
    ''' Period In/Out; both column builders choose among them.
    ''' </summary>
    Private cbo3Gainstr() As String
    Private cbo3Gain As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboGain_NoSWGstr() As String
    Private cboGain_NoSWG As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    Private cboGain_NoPeriodstr() As String
    Private cboGain_NoPeriod As New FarPoint.Win.Spread.CellType.ComboBoxCellType

    ''' <summary>
    ''' General cell type with word wrap turned off. It is used as the row header style, so each
    ''' long input label stays on one line and the header column can be sized from its preferred
    ''' width.
    ''' </summary>
    Private noWrap As New FarPoint.Win.Spread.CellType.GeneralCellType
#End Region

#Region " Form Set Up Routines "
    ''' <summary>
    ''' Builds the designer controls, then SetUp fills every sheet from the current farm.
    ''' CNCPS_Main.Farm, CNCPS_Main.Settings and CNCPS_Main.MainForm must therefore be ready before
    ''' this form is created.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUp()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid from CNCPS_Main.Farm, in this order: the combo lists, because the
    ''' sheet builders assign them to cells; then sheet 0; then one sheet per location when there is
    ''' more than one; then the menus. Cattle_Cut and Cattle_Delete call it again to redraw after a
    ''' group is removed, which is why it resets the control instead of adding to what is there.
    ''' </summary>
    Public Sub SetUp()

        ' The combo cell types must have their items before SetUpLocationSheet assigns them to
        ' cells.
        DefineComboBoxSettings()

        ' Reset returns the spreadsheet to its defaults. The lines that follow therefore set the
        ' font, button drawing, edit modes and sheet count again instead of relying on the
        ' designer's values.
        fpCattleInputs.Reset()
        'Do the initial form placement
        Size = New Size(CInt(0.9 * Global.CNCPSv65.CNCPS_Main.MainForm.ClientSize.Width), CInt(0.85 * Global.CNCPSv65.CNCPS_Main.MainForm.ClientSize.Height))
        fpCattleInputs.Font = CNCPS_Main.Settings.ProgramFont
        fpCattleInputs.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell

        fpCattleInputs.EditModeReplace = True
        fpCattleInputs.EditModePermanent = True
        ' Only sheet 0 is kept here. The per-location sheets are appended below, so their indices
        ' run from 1 to Locations.Count in LocationNames order.
        fpCattleInputs.Sheets.Count = 1

        'Set up the defaults
        SetUpLocationSheet(Nothing, fpCattleInputs.Sheets(0))
        ' Sheet 0 gets Nothing as its location. SetUpLocationSheet then fills it with every
        ' location's groups and names it All Locations, or names it after the only location when
        ' the farm has just one.
        CustomizeSheet(fpCattleInputs.Sheets(0))

        'Now send a sheet for each location
        Dim sheetIndex As Integer = 0
        ' With one location, sheet 0 already shows only that location's groups, so no extra sheet
        ' is added. With three locations, the loop adds sheets 1, 2 and 3 for LocationNames 0, 1
        ' and 2.
        If CNCPS_Main.Farm.Locations.Count > 1 Then
            Dim i As Integer
            For i = 0 To CNCPS_Main.Farm.Locations.Count - 1
                sheetIndex = sheetIndex + 1
                Dim sht As New FarPoint.Win.Spread.SheetView
                ' Single selection is set before the sheet is added. SetUpLocationSheet sets the
                ' same policy again on every sheet, sheet 0 included.
                sht.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
                fpCattleInputs.Sheets.Add(sht)
                SetUpLocationSheet(CNCPS_Main.Farm.Locations(CNCPS_Main.Farm.LocationNames(i)), fpCattleInputs.Sheets(sheetIndex))
                CustomizeSheet(fpCattleInputs.Sheets(sheetIndex))
            Next
        End If
        ' Menus are built after all sheets exist, because SetUpMainMenu reads the active sheet's
        ' name to choose between the per-location layout and the All Locations layout.
        SetUpMainMenu()
        fpCattleInputs.Refresh()

        'Set up the sheet placement
        StartPosition = FormStartPosition.Manual
        ' The form is fixed at the top left of its parent. The grid fills the client area less a
        ' 5-pixel margin on each side, matching the form's padding.
        Location = New Point(10, 10)
        fpCattleInputs.Width = ClientSize.Width - 10
        fpCattleInputs.Height = ClientSize.Height - 10
        fpCattleInputs.Location = New Point(5, 5)

        ' Clears any noEditing state left by a caller, so edits made after a rebuild are validated
        ' and saved again.
        noEditing = False
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Fills each combo cell type's items and its MaxDrop, the number of entries the drop-down
    ''' shows before it scrolls. The item texts are also the values compared elsewhere: the column
    ''' builders, CustomizeSheet and Input_Check match cell values against these exact strings.
    ''' Renaming an entry therefore means changing those comparisons as well.
    ''' </summary>
    Public Sub DefineComboBoxSettings()

        cboBooleanstr = New String(1) {"True", "False"}
        cboBoolean.Items = cboBooleanstr
        cboBoolean.MaxDrop = 2

        ' The animal type strings are matched verbatim by the Select Case blocks in
        ' SetUpLocationSheet, SetUpCattleColumn, CustomizeSheet and Cattle_Create. The order here
        ' only sets the order in the drop-down.
        cboAnimalTypestr = New String(5) {"Lactating Dairy Cow", _
                                        "Lactating Beef Cow", _
                                        "Dry Cow", _
                                        "Replacement Heifer", _
                                        "Growing/Finishing", _
                                        "Dual Purpose"}
        cboAnimalType.Items = cboAnimalTypestr
        ' With MaxDrop at 5 and six entries, the drop-down scrolls to reach the last type.
        cboAnimalType.MaxDrop = 5

        cboBreedTypestr = New String(2) {"Dairy", "Dairy x Beef", "Beef"}
        cboBreedType.Items = cboBreedTypestr
        cboBreedType.MaxDrop = 3

        cboBreedingSystemstr = New String(2) {"Straightbred", "2-Way Cross", "3-Way Cross"}
        cboBreedingSystem.Items = cboBreedingSystemstr
        cboBreedingSystem.MaxDrop = 3

        cboBreedstr = New String(35) {"-", _
                                      "Angus", _
                                      "Aryshire", _
                                      "Brown Swiss", _
                                      "Braford", _
                                      "Brahman", _
                                      "Brangus", _
                                      "Braunvieh", _
                                      "Canchin", _
                                      "Charolais", _
                                      "Chianina", _
                                      "Friesian", _
                                      "Galloway", _
                                      "Gelbvieh", _
                                      "Guernsey", _
                                      "Girb", _
                                      "Guzeratb", _
                                      "Hereford", _
                                      "Holstein", _
                                      "Jersey", _
                                      "Limousin", _
                                      "Longhorn", _
                                      "Maine Anjou", _
                                      "Nellore", _
                                      "Piedmontese", _
                                      "Pinzgauer", _
                                      "Polled Hereford", _
                                      "Red Poll", _
                                      "Sahiwalb", _
                                      "Salers", _
                                      "Santa Gertudis", _
                                      "Shorthorn", _
                                      "Simmental", _
                                      "South Devon", _
                                      "Tarentaise", _
                                      "Bonsmara"}
        ' The breeds are sorted in place, so the drop-down follows the order Array.Sort gives
        ' rather than the order written above.
        Array.Sort(cboBreedstr)
        cboBreed.Items = cboBreedstr

        ' The additive combo goes to non-dairy breed types and to dairy Replacement Heifer and
        ' Growing/Finishing groups. Other dairy groups get a locked plain cell instead.
        cboAdditivestr = New String(2) {"None", "Ionophore", "Ionophore + Implant"}
        cboAdditive.Items = cboAdditivestr
        cboAdditive.MaxDrop = 3

        cboAdditiveDairystr = New String(0) {"None"}
        cboAdditiveDairy.Items = cboAdditiveDairystr
        cboAdditiveDairy.MaxDrop = 0

        cboCoatConditionstr = New String(3) {"Clean and Dry", "Some Mud", "Mud on Legs", "Heavily Covered"}
        cboCoatCondition.Items = cboCoatConditionstr
        cboCoatCondition.MaxDrop = 4

        cboPantingstr = New String(2) {"None", "Rapid/Shallow", "Open Mouth"}
        cboPanting.Items = cboPantingstr
        cboPanting.MaxDrop = 4

        cboSLstr = New String(1) {"Level 1", "Level 2"}
        cboSL.Items = cboSLstr
        cboSL.MaxDrop = 2

        cboPsgRateEqstr = New String(3) {"Seo", "Fox", "Cannas", "Dairy NRC"}
        cboPsgRateEq.Items = cboPsgRateEqstr
        cboPsgRateEq.MaxDrop = 4

        cboPrt_B3str = New String(1) {"Protein-B3", "CHO-B2"}
        cboPrt_B3.Items = cboPrt_B3str
        cboPrt_B3.MaxDrop = 2

        ' The chosen gain method is compared in both column builders to lock or unlock the mean,
        ' period and ADG rows, and in CustomizeSheet to decide which of those rows show.
        cbo3Gainstr = New String(2) {"Use Target SWG", "Use Inputted ADG", "Use Period In/Out"}
        cbo3Gain.Items = cbo3Gainstr
        cbo3Gain.MaxDrop = 3

        cboGain_NoSWGstr = New String(1) {"Use Inputted ADG", "Use Period In/Out"}
        cboGain_NoSWG.Items = cboGain_NoSWGstr
        cboGain_NoSWG.MaxDrop = 2

        cboGain_NoPeriodstr = New String(1) {"Use Target SWG", "Use Inputted ADG"}
        cboGain_NoPeriod.Items = cboGain_NoPeriodstr
        cboGain_NoPeriod.MaxDrop = 2

        noWrap.WordWrap = False
    End Sub

    ''' <summary>
    ''' Fills one sheet: with Location set, only that location's groups; with Nothing, every
    ''' location's groups side by side in LocationNames order. Row labels are written first and act
    ''' as keys, since CustomizeSheet and Input_Check find rows and property names by label text.
    ''' Each group then becomes a column whose cells get a cell type, a value from its clsCattle and
    ''' a locked state from its animal type and gain method. The row order must match
    ''' SetUpCattleColumn, which rewrites one column in place.
    ''' </summary>
    Public Sub SetUpLocationSheet(ByVal Location As CNCPS_Class_Library.clsLocation, ByVal Sheet As FarPoint.Win.Spread.SheetView)
        Dim cboLocationNames As FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim LocationNames() As String

        ' The settings are read once per call, so a change to them takes effect only on the next
        ' rebuild.
        Dim showSBWVariables As Boolean = CNCPS_Main.Settings.Show_SBW_Variables
        Dim showFBWVariables As Boolean = CNCPS_Main.Settings.Show_FBW_Variables
        Sheet.GrayAreaBackColor = Drawing.Color.White
        ' Cells locked by the rules below, which depend on each group's type and gain method, are
        ' drawn in red.
        Sheet.LockForeColor = System.Drawing.Color.Red
        Sheet.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Cell

        'Set up the Location datasource for the location combobox
        LocationNames = New String() {""}
        ' Without a Locations collection, the combo keeps the one-item list set above. Otherwise
        ' the names are copied and sorted, so the location drop-down is alphabetical even though
        ' sheets and columns follow LocationNames order.
        If Not IsNothing(CNCPS_Main.Farm.Locations) Then
            ReDim LocationNames(CNCPS_Main.Farm.Locations.Count - 1)
            CNCPS_Main.Farm.LocationNames.CopyTo(LocationNames, 0)
            Array.Sort(LocationNames)
        End If

        'Set up the locations cell type
        cboLocationNames = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        cboLocationNames.Items = LocationNames

        'Set the sheet name
        With Sheet
            ' Sheet names drive later lookups: Re_SetUpCattle, Cattle_Create and Cattle_Paste find
            ' a location's sheet by its name. The literal All Locations marks the combined sheet
            ' for CustomizeSheet, SetUpMainMenu and the menu handlers. With no locations and no
            ' Location argument, the name is left as it was.
            If Not IsNothing(Location) Then
                .SheetName = Location.Name
            Else
                If CNCPS_Main.Farm.Locations.Count > 1 Then
                    .SheetName = "All Locations"
                ElseIf CNCPS_Main.Farm.Locations.Count > 0 Then
                    .SheetName = CNCPS_Main.Farm.LocationNames(0)
                End If
            End If

            'set up the row and column header settings
            .RowHeader.DefaultStyle.BackColor = Drawing.Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = Drawing.Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Drawing.Color.WhiteSmoke

            'Set the Number of Columns.  These are always the same for each sheet
            .Columns.Count = 20

            'set the Number of Rows.  These are always the same for each sheet
            .RowHeader.DefaultStyle.CellType = noWrap
            ' Labels are written in a fixed order, with r as the running row index. They end at
            ' row 44, which gives 45 rows. The metric setting changes only the units in the
            ' labels, never the number or order of rows, so row indices are the same in both unit
            ' systems.
            Dim r As Integer = 0
            .RowHeader.Rows(r).Label = "Location"
            r = r + 1
            .RowHeader.Rows(r).Label = "Animal Type"
            r = r + 1
            .RowHeader.Rows(r).Label = "Number of Animals"
            r = r + 1
            .RowHeader.Rows(r).Label = "Days In Cycle"
            r = r + 1
            .RowHeader.Rows(r).Label = "Age (months)"
            r = r + 1
            .RowHeader.Rows(r).Label = "Days Pregnant"
            r = r + 1
            .RowHeader.Rows(r).Label = "Days Since Calving"
            r = r + 1
            .RowHeader.Rows(r).Label = "Calving Interval"
            r = r + 1
            .RowHeader.Rows(r).Label = "Lactation Number"
            r = r + 1
            If CNCPS_Main.Settings.Metric Then
                .RowHeader.Rows(r).Label = "Calf Birth Weight (kg)"
                r = r + 1
            Else
                .RowHeader.Rows(r).Label = "Calf Birth Weight (lbs)"
                r = r + 1
            End If
            .RowHeader.Rows(r).Label = "Age At First Calving (months)"
            r = r + 1
            If CNCPS_Main.Settings.Metric Then
                .RowHeader.Rows(r).Label = "Milk Production (kg/day)"
                r = r + 1
            Else
                .RowHeader.Rows(r).Label = "Milk Production (lbs/day)"
                r = r + 1
            End If
            .RowHeader.Rows(r).Label = "Milk Fat"
            r = r + 1
            .RowHeader.Rows(r).Label = "Milk True Protein"
            r = r + 1
            .RowHeader.Rows(r).Label = "Milk Crude Protein"
            r = r + 1
            .RowHeader.Rows(r).Label = "Milk Lactose"
            r = r + 1
            .RowHeader.Rows(r).Label = "Current BCS (1-9)"
            r = r + 1
            .RowHeader.Rows(r).Label = "Current BCS (1-5)"
            r = r + 1
            .RowHeader.Rows(r).Label = "Prior or Target BCS (1-9)"
            r = r + 1
            .RowHeader.Rows(r).Label = "Prior or Target BCS (1-5)"
            r = r + 1
            .RowHeader.Rows(r).Label = "Days To Reach Target BCS"
            r = r + 1

            .RowHeader.Rows(r).Label = "Breed Type"
            r = r + 1
            .RowHeader.Rows(r).Label = "Breeding System"
            r = r + 1

            .RowHeader.Rows(r).Label = "Primary Breed"
            r = r + 1
            .RowHeader.Rows(r).Label = "Secondary Breed"
            r = r + 1
            .RowHeader.Rows(r).Label = "Tertiary Breed"
            r = r + 1
            .RowHeader.Rows(r).Label = "Additive"
            r = r + 1
            If CNCPS_Main.Settings.Metric Then
                .RowHeader.Rows(r).Label = "Hair Depth (cm)"
                r = r + 1
            Else
                .RowHeader.Rows(r).Label = "Hair Depth (in)"
                r = r + 1
            End If
            .RowHeader.Rows(r).Label = "Coat Condition"
            r = r + 1
            .RowHeader.Rows(r).Label = "Panting"
            r = r + 1
            .RowHeader.Rows(r).Label = "Scale Weight?"
            r = r + 1
            .RowHeader.Rows(r).Label = "How To Compute Gain?"
            r = r + 1
            ' The weight rows get a first visibility here from the SBW and FBW settings.
            ' CustomizeSheet later sets visibility for the same rows, so when it runs after this
            ' method its result is the one that stays.
            If CNCPS_Main.Settings.Metric Then
                .RowHeader.Rows(r).Label = "Mean SBW (kg)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Mean FBW (kg)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Mature SBW (kg)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Mature FBW (kg)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Period-In SBW (kg)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Period-Out SBW (kg)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Period-In FBW (kg)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Period-Out FBW (kg)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Final SBW (kg)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Final FBW (kg)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Days in Growth Period"
                r = r + 1
                .RowHeader.Rows(r).Label = "ADG (kg/day)"
                r = r + 1
            Else
                .RowHeader.Rows(r).Label = "Mean SBW (lbs)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Mean FBW (lbs)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Mature SBW (lbs)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Mature FBW (lbs)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Period-In SBW (lbs)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Period-Out SBW (lbs)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Period-In FBW (lbs)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Period-Out FBW (lbs)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Final SBW (lbs)"
                If showSBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Final FBW (lbs)"
                If showFBWVariables Then
                    .RowHeader.Rows(r).Visible = True
                Else
                    .RowHeader.Rows(r).Visible = False
                End If
                r = r + 1
                .RowHeader.Rows(r).Label = "Days in Growth Period"
                r = r + 1
                .RowHeader.Rows(r).Label = "ADG (lbs/day)"
                r = r + 1
            End If
            .RowHeader.Rows(r).Label = "Final Body Fat"
            r = r + 1

            'Now fill in the cells for each cattle group

            Dim startLoc As Integer
            Dim endLoc As Integer

            ' On the combined sheet every location is walked. On a location sheet the range is
            ' just that location's index, found by name in LocationNames.
            If IsNothing(Location) Then
                startLoc = 0
                endLoc = CNCPS_Main.Farm.Locations.Count - 1
            Else
                startLoc = CNCPS_Main.Farm.LocationNames.IndexOf(Location.Name)
                endLoc = startLoc
            End If

            Dim sheetCol As Integer
            Dim j As Integer
            Dim loc As Integer

            'clear the columns.

            For j = 0 To .Columns.Count - 1
                ' Each call first resets the count to twenty columns, dropping extra columns from
                ' an earlier fill. Every header is then set to a single space, the marker that
                ' CustomizeSheet and CellClick use for a column holding no group. Columns taken by
                ' groups are relabelled with the group name below, so with seven groups, columns 7
                ' to 19 keep the blank label.
                .ColumnHeader.Columns(j).Label = " "
            Next j

            ' sheetCol counts columns across all locations. On the combined sheet, if the first
            ' location has two groups they take columns 0 and 1, and the next location's groups
            ' start at column 2.
            sheetCol = -1
            For loc = startLoc To endLoc
                Dim loc1 As CNCPS_Class_Library.clsLocation = CNCPS_Main.Farm.Locations(CNCPS_Main.Farm.LocationNames(loc))
                If loc1.Cattle.Count > 0 Then

                    For j = 0 To loc1.Cattle.Count - 1
                        ' Groups are read in CattleNames order, which therefore fixes the
                        ' left-to-right column order within a location.
                        Dim thisCattle As CNCPS_Class_Library.clsCattle = loc1.Cattle(loc1.CattleNames(j))

                        'Set up Cell properties of cells that are locked according to Animal type and bred or not
                        'This is set for each column based on its cattle group's animal type
                        Dim lockPregcells As Boolean
                        Dim lockNotPreg As Boolean
                        Dim isLact As Boolean
                        Dim isLactBeef As Boolean
                        ' The lock flags follow the animal type. isLact unlocks Days Since Calving
                        ' and the milk rows for the two lactating types and Dual Purpose.
                        ' lockNotPreg locks the target BCS rows for Replacement Heifer and
                        ' Growing/Finishing. lockPregcells is set only for Growing/Finishing.
                        Select Case thisCattle.AnimalType
                            Case "Lactating Dairy Cow"
                                lockPregcells = False
                                lockNotPreg = False
                                isLact = True
                                isLactBeef = False
                            Case "Lactating Beef Cow"
                                lockPregcells = False
                                lockNotPreg = False
                                isLact = True
                                isLactBeef = True
                            Case "Dry Cow"
                                lockPregcells = False
                                lockNotPreg = False
                                isLact = False
                                isLactBeef = False
                            Case "Replacement Heifer"
                                lockPregcells = False
                                lockNotPreg = True
                                isLact = False
                                isLactBeef = False
                            Case "Growing/Finishing"
                                lockPregcells = True
                                lockNotPreg = True
                                isLact = False
                                isLactBeef = False
                            Case "Dual Purpose"
                                lockPregcells = False
                                lockNotPreg = False
                                isLact = True
                                isLactBeef = False
                        End Select

                        sheetCol = sheetCol + 1
                        ' The column count grows one at a time once a sheet holds more groups than
                        ' the twenty columns made above; with 23 groups it ends at 23.
                        If .Columns.Count < sheetCol + 1 Then
                            .Columns.Count = sheetCol + 1
                        End If
                        .ColumnHeader.Columns(sheetCol).Label = thisCattle.Name
                        r = 0
                        ' Row 0 holds the group's location. Input_Check, Re_SetUpCattle and the
                        ' context-menu handlers all read a column's location back from this cell,
                        ' so it must stay in row 0.
                        .Cells(r, sheetCol).CellType = cboLocationNames
                        .Cells(r, sheetCol).Value = thisCattle.Location
                        r = r + 1

                        .Cells(r, sheetCol).CellType = cboAnimalType
                        .Cells(r, sheetCol).Value = thisCattle.AnimalType
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = thisCattle.NumAnimals
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = thisCattle.DaysInCycle
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.Age
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = thisCattle.DaysPreg
                        ' Days Pregnant, Calving Interval, calf birth weight, age at first calving
                        ' and Scale Weight all lock through lockPregcells. For a Growing/Finishing
                        ' group they are shown in red and cannot be edited.
                        If lockPregcells Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = thisCattle.DaysSinceCalving
                        ' Days Since Calving and the milk rows can be edited only for groups whose
                        ' type sets isLact.
                        If Not isLact Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.CalvingInterval
                        If lockPregcells Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        ' The lactation count is derived, not stored, and its cell is locked. For
                        ' Age 50, AOFC 24 and CalvingInterval 13 it is 1 + Floor(26 / 13) = 3.
                        ' Below the first-calving age, or with a calving interval of zero or less,
                        ' it is 0, which also avoids dividing by zero.
                        Dim nLactations As Integer
                        If thisCattle.Age < thisCattle.AOFC Then
                            nLactations = 0
                        ElseIf thisCattle.CalvingInterval > 0 Then
                            nLactations = CInt((1) + Math.Floor((thisCattle.Age - thisCattle.AOFC) / thisCattle.CalvingInterval))
                        Else
                            nLactations = 0
                        End If
                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = nLactations
                        .Cells(r, sheetCol).Locked = True
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        ' Weights pass through ConversionFunctions.DisplayWeight before they are
                        ' shown. Input_Check later hands the edited value to OpCenter.EditCattle
                        ' as entered, together with the row label, which carries the unit.
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.CBW)
                        If lockPregcells Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.AOFC
                        If lockPregcells Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal1Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.MilkProduction)
                        If Not isLact Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.MilkFat
                        If Not isLact Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.MilkProtein
                        If Not isLact Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        ' Crude protein is shown as true protein divided by 0.93, so 3.00 becomes
                        ' 3.23. It is recalculated from MilkProtein each time the column is filled
                        ' rather than read from a property of its own.
                        .Cells(r, sheetCol).Value = thisCattle.MilkProtein / 0.93
                        If Not isLact Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.MilkLactose
                        If Not isLact Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        ' The current BCS rows take no lock, so both scales stay editable for
                        ' every animal type; CustomizeSheet decides which of them shows.
                        .Cells(r, sheetCol).Value = thisCattle.BCS9
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.BCS5
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.Target_BCS9
                        ' The target BCS rows and Days To Reach Target BCS lock through
                        ' lockNotPreg, that is, for Replacement Heifer and Growing/Finishing
                        ' groups.
                        If lockNotPreg Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(r, sheetCol).Value = thisCattle.Target_BCS5
                        If lockNotPreg Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = thisCattle.DaysToReachTargetBCS
                        If lockNotPreg Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = cboBreedType
                        .Cells(r, sheetCol).Value = thisCattle.BreedType
                        r = r + 1

                        .Cells(r, sheetCol).CellType = cboBreedingSystem
                        .Cells(r, sheetCol).Value = thisCattle.BreedingSystem
                        r = r + 1

                        .Cells(r, sheetCol).CellType = cboBreed
                        ' The three breed rows share one sorted combo. CustomizeSheet shows the
                        ' second and third rows only once a 2-Way or 3-Way Cross group clears
                        ' their flags.
                        .Cells(r, sheetCol).Value = thisCattle.Breed_1
                        r = r + 1

                        .Cells(r, sheetCol).CellType = cboBreed
                        .Cells(r, sheetCol).Value = thisCattle.Breed_2
                        r = r + 1

                        .Cells(r, sheetCol).CellType = cboBreed
                        .Cells(r, sheetCol).Value = thisCattle.Breed_3
                        r = r + 1

                        ' The additive cell depends on both breed type and animal type. A
                        ' non-dairy breed, or a dairy Replacement Heifer or Growing/Finishing
                        ' group, gets the editable combo. Any other dairy group gets a plain
                        ' locked cell that still shows its stored additive.
                        If thisCattle.BreedType <> "Dairy" Then
                            .Cells(r, sheetCol).CellType = cboAdditive
                            .Cells(r, sheetCol).Value = thisCattle.Additive
                            .Cells(r, sheetCol).Locked = False
                            r = r + 1
                        Else
                            Select Case thisCattle.AnimalType
                                Case "Replacement Heifer", "Growing/Finishing"
                                    .Cells(r, sheetCol).CellType = cboAdditive
                                    .Cells(r, sheetCol).Value = thisCattle.Additive
                                    .Cells(r, sheetCol).Locked = False
                                    r = r + 1
                                Case Else
                                    .Cells(r, sheetCol).CellType = New FarPoint.Win.Spread.CellType.GeneralCellType
                                    .Cells(r, sheetCol).Value = thisCattle.Additive
                                    .Cells(r, sheetCol).Locked = True
                                    r = r + 1
                            End Select
                        End If

                        ' Hair depth shows one decimal in metric units and two otherwise, after
                        ' ConversionFunctions.DisplaySmDepth converts it for display.
                        If CNCPS_Main.Settings.Metric Then
                            .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal1Cell
                        Else
                            .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal2Cell
                        End If
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplaySmDepth(thisCattle.HairDepth)
                        r = r + 1

                        .Cells(r, sheetCol).CellType = cboCoatCondition
                        .Cells(r, sheetCol).Value = thisCattle.CoatCondition
                        r = r + 1

                        .Cells(r, sheetCol).CellType = cboPanting
                        .Cells(r, sheetCol).Value = thisCattle.Panting
                        r = r + 1

                        ' Scale Weight uses the True/False combo and locks with the other
                        ' lockPregcells rows.
                        .Cells(r, sheetCol).CellType = cboBoolean
                        .Cells(r, sheetCol).Value = thisCattle.Scale_Weight
                        If lockPregcells Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        ' The gain combo offered depends on the animal type; the stored
                        ' HowToComputeGain is then written into it.
                        Select Case thisCattle.AnimalType
                            Case "Replacement Heifer"
                                .Cells(r, sheetCol).CellType = cbo3Gain
                            Case "Growing/Finishing"
                                .Cells(r, sheetCol).CellType = cboGain_NoSWG
                            Case Else
                                .Cells(r, sheetCol).CellType = cboGain_NoPeriod
                        End Select

                        .Cells(r, sheetCol).Value = thisCattle.HowToComputeGain
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal3Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.MeanSBW)
                        ' The mean weights are inputs except under Use Period In/Out. In that mode
                        ' the four period weights and Days in Growth Period unlock and the mean
                        ' weights lock. ADG unlocks only under Use Inputted ADG; under the other
                        ' two methods it is shown locked.
                        If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal3Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.MeanFBW)
                        If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.MatureSBW)
                        ' The mature weights lock for Growing/Finishing groups only.
                        If thisCattle.AnimalType = "Growing/Finishing" Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If

                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.MatureFBW)
                        If thisCattle.AnimalType = "Growing/Finishing" Then
                            .Cells(r, sheetCol).Locked = True
                        Else
                            .Cells(r, sheetCol).Locked = False
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal3Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.PeriodInSBW)
                        If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                            .Cells(r, sheetCol).Locked = False
                        Else
                            .Cells(r, sheetCol).Locked = True
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal3Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.PeriodOutSBW)
                        If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                            .Cells(r, sheetCol).Locked = False
                        Else
                            .Cells(r, sheetCol).Locked = True
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal3Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.PeriodInFBW)
                        If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                            .Cells(r, sheetCol).Locked = False
                        Else
                            .Cells(r, sheetCol).Locked = True
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal3Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.PeriodOutFBW)
                        If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                            .Cells(r, sheetCol).Locked = False
                        Else
                            .Cells(r, sheetCol).Locked = True
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.FinalSBW)
                        ' The final weights can be edited only for Replacement Heifer and
                        ' Growing/Finishing groups and are locked for every other type.
                        If (thisCattle.AnimalType = "Replacement Heifer") Or (thisCattle.AnimalType = "Growing/Finishing") Then
                            .Cells(r, sheetCol).Locked = False
                        Else
                            .Cells(r, sheetCol).Locked = True
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.FinalFBW)
                        If (thisCattle.AnimalType = "Replacement Heifer") Or (thisCattle.AnimalType = "Growing/Finishing") Then
                            .Cells(r, sheetCol).Locked = False
                        Else
                            .Cells(r, sheetCol).Locked = True
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        .Cells(r, sheetCol).Value = thisCattle.DaysInPeriod
                        If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                            .Cells(r, sheetCol).Locked = False
                        Else
                            .Cells(r, sheetCol).Locked = True
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal3Cell
                        .Cells(r, sheetCol).Value = ConversionFunctions.DisplayWeight(thisCattle.ADG)
                        If thisCattle.HowToComputeGain = "Use Inputted ADG" Then
                            .Cells(r, sheetCol).Locked = False
                        Else
                            .Cells(r, sheetCol).Locked = True
                        End If
                        r = r + 1

                        .Cells(r, sheetCol).CellType = CNCPS_Main.Decimal0Cell
                        ' Final Body Fat is the last row, so r ends at 45 here. The same value is
                        ' left when no group is filled, because the labels also end at 45. The row
                        ' count set after the loop is therefore 45 on every sheet.
                        .Cells(r, sheetCol).Value = thisCattle.FinalBodyFat
                        r = r + 1

                    Next j  'each cattle group of this location
                End If
            Next loc 'Locations

            'Resize to proper number of visible rows
            .Rows.Count = r

            'Automatically adjust the width of the labels to match the labels
            Sheet.RowHeader.Columns(0).Width = CSng(1.1 * Sheet.RowHeader.Columns(0).GetPreferredWidth)
            ' After the loop, the row header column is set to 1.1 times its preferred width,
            ' giving the no-wrap labels some padding. Single selection allows one cell to be
            ' selected at a time.
            Sheet.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single

            'Do the formatting of cells for the entire sheet
            If .Columns.Count > 0 Then
                'set the df cellalignment
                'Main sheet's cells do not wrap and center align and are max width

                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                ' Alignment covers the full range after filling, filler columns included. Each
                ' column then takes its preferred width from its content; CustomizeSheet later
                ' overrides the widths of the filler columns.
                For i As Integer = 0 To .Columns.Count - 1
                    .Columns(i).Width = Sheet.Columns(i).GetPreferredWidth
                Next i
            End If
        End With
    End Sub

    ''' <summary>
    ''' Hides rows and sizes columns according to what the groups on a sheet hold. It finds the
    ''' animal type, breed type, breeding system and gain method rows by label, then scans each
    ''' across all columns to clear boolean flags. It then walks every row by label to set
    ''' visibility, widens and locks the blank-labelled filler columns, and stripes the visible
    ''' rows. Each flag starts True and any column with a matching value clears it. Most row cases
    ''' hide the row while its flag is still True, so the row shows as soon as one column has
    ''' cleared it.
    ''' </summary>
    Public Sub CustomizeSheet(ByVal Sheet As FarPoint.Win.Spread.SheetView)
        Dim showSBWVariables As Boolean = CNCPS_Main.Settings.Show_SBW_Variables
        Dim showFBWVariables As Boolean = CNCPS_Main.Settings.Show_FBW_Variables

        Dim showLocationRow As Boolean = True
        Dim showBCS9_Row As Boolean = True
        Dim showBCS5_Row As Boolean = True
        Dim showCalvingRows As Boolean = True
        Dim isDry As Boolean = True
        Dim showThirdBreed As Boolean = True
        Dim showSecondBreed As Boolean = True
        Dim isNotPreg As Boolean = True
        Dim showProductionRows As Boolean = True
        Dim isLowSWG As Boolean = True
        Dim showADG_Rows As Boolean = True
        Dim showPriorBCSrows As Boolean = True
        Dim showOutSBW_Row As Boolean = True
        Dim showInSBW_Row As Boolean = True
        Dim showInFBW_Row As Boolean = True
        Dim showOutFBW_Row As Boolean = True

        Dim rowCount As Integer = Sheet.Rows.Count()
        Dim colCount As Integer = Sheet.Columns.Count()
        Dim selectedRow As Integer = 0
        Dim doLocationFormatting As Boolean = False
        Dim sheetCol As Integer
        Dim c As Integer

        ' A sheet with no columns is left untouched.
        If Sheet.Columns.Count = 0 Then Return
        ' A one-column sheet hides row 0 through this flag. On wider sheets, visibility of row 0
        ' is settled further down by the sheet name.
        If Sheet.Columns.Count = 1 Then
            showLocationRow = False
        Else
            Dim FirstLocation As String = CType(Sheet.Cells(0, 0).Value, String)
            For c = 1 To Sheet.Columns.Count - 1
                If Sheet.Cells(0, c).Value <> FirstLocation Then
                    showLocationRow = True
                    Exit For
                End If
            Next c
        End If

        Dim animalTypeRowNum As Integer
        Dim breedTypeRowNum As Integer
        Dim breedingSystemRowNum As Integer
        Dim howToComputeGainRowNum As Integer
        ' These rows are found by label rather than fixed index, so they may move in
        ' SetUpLocationSheet without any change here. A label that is not found leaves its index
        ' at 0, the Location row.
        For sheetRow As Integer = 0 To Sheet.Rows.Count - 1
            If Sheet.RowHeader.Rows(sheetRow).Label = "Animal Type" Then
                animalTypeRowNum = sheetRow
            End If
            If Sheet.RowHeader.Rows(sheetRow).Label = "Breed Type" Then
                breedTypeRowNum = sheetRow
            End If
            If Sheet.RowHeader.Rows(sheetRow).Label = "Breeding System" Then
                breedingSystemRowNum = sheetRow
            End If
            If Sheet.RowHeader.Rows(sheetRow).Label = "How To Compute Gain?" Then
                howToComputeGainRowNum = sheetRow
            End If
        Next sheetRow

        For sheetCol = 0 To Sheet.Columns.Count - 1
            ' Animal types clear flags, and no later column sets one back. For example, a sheet
            ' with one Dry Cow group and one Growing/Finishing group has isDry, showPriorBCSrows
            ' and showOutSBW_Row cleared by the first, and showCalvingRows, isNotPreg and isLowSWG
            ' cleared by the second. Filler columns hold no value and clear nothing.
            Select Case Sheet.Cells(animalTypeRowNum, sheetCol).Value
                Case "Lactating Dairy Cow"
                    showBCS5_Row = False
                    showCalvingRows = False
                    isDry = False
                    showProductionRows = False
                    showPriorBCSrows = False
                    showOutSBW_Row = False
                Case "Lactating Beef Cow"
                    showBCS9_Row = False
                    showCalvingRows = False
                    isDry = False
                    showProductionRows = False
                    showADG_Rows = False
                    showPriorBCSrows = False
                    showOutSBW_Row = False
                Case "Dry Cow"
                    isDry = False
                    showPriorBCSrows = False
                    showOutSBW_Row = False
                Case "Replacement Heifer"
                    isDry = False
                    isLowSWG = False
                Case "Growing/Finishing"
                    showCalvingRows = False
                    isNotPreg = False
                    isLowSWG = False
                    showOutSBW_Row = False
                Case "Dual Purpose"
                    showCalvingRows = False
                    isDry = False
                    showProductionRows = False
                    showPriorBCSrows = False
                    showOutSBW_Row = False
            End Select

        Next sheetCol

        For sheetCol = 0 To Sheet.Columns.Count - 1
            ' Dairy clears showBCS5_Row and Beef clears showBCS9_Row. Dairy x Beef clears neither.
            Select Case Sheet.Cells(breedTypeRowNum, sheetCol).Value
                Case "Dairy"
                    showBCS5_Row = False
                Case "Beef"
                    showBCS9_Row = False
            End Select
        Next

        For sheetCol = 0 To Sheet.Columns.Count - 1
            ' 3-Way Cross clears both breed flags, 2-Way Cross clears only the second, and
            ' Straightbred clears neither.
            Select Case Sheet.Cells(breedingSystemRowNum, sheetCol).Value
                Case "3-Way Cross"
                    showThirdBreed = False
                    showSecondBreed = False
                Case "2-Way Cross"
                    showSecondBreed = False
            End Select
        Next sheetCol

        For sheetCol = 0 To Sheet.Columns.Count - 1
            ' Each gain method clears one flag: Target SWG clears showInSBW_Row, Inputted ADG
            ' clears showInFBW_Row, and Period In/Out clears showOutFBW_Row. The mean weight rows
            ' hide only while both of the first two stay True, and the period rows hide while the
            ' third stays True.
            Select Case Sheet.Cells(howToComputeGainRowNum, sheetCol).Value
                Case "Use Target SWG"
                    showInSBW_Row = False
                Case "Use Inputted ADG"
                    showInFBW_Row = False
                Case "Use Period In/Out"
                    showOutFBW_Row = False
            End Select
        Next sheetCol

        ' Row 0 shows only on the All Locations sheet when it has more than one column. Location
        ' sheets hide it, because every column there has the same location, and set
        ' doLocationFormatting when the location has groups.
        If showLocationRow = False Then
            Sheet.Rows(0).Visible = False
        Else
            If Sheet.SheetName = "All Locations" Then
                Sheet.Rows(0).Visible = True
            Else
                Sheet.Rows(0).Visible = False
                ' The sheet name must be a key of Farm.Locations here. On a single-location farm,
                ' sheet 0 is named after that location, so it takes this branch.
                If CNCPS_Main.Farm.Locations(Sheet.SheetName).CattleNames.Count > 0 Then doLocationFormatting = True
            End If
        End If

        ' Without doLocationFormatting, as on the All Locations sheet or a location with no
        ' groups, four flags are cleared whatever the groups hold. The milk rows, Days Since
        ' Calving, the BCS (1-5) rows and every row gated by isDry are then shown.
        If doLocationFormatting = False Then
            showProductionRows = False
            showBCS5_Row = False
            isLowSWG = False
            isDry = False
        End If

        ' Visibility is set by each row's label. The switch also lists labels such as BCS (1-9)
        ' that SetUpLocationSheet does not write. A row whose label is not listed keeps the
        ' visibility it already had.
        For rowNum As Integer = 0 To Sheet.Rows.Count - 1
            Select Case Sheet.Rows(rowNum).Label
                ' Every type except Growing/Finishing clears isDry. These rows therefore hide only
                ' on a location sheet that has groups, all of them Growing/Finishing.
                Case "Days Pregnant", "Calving Interval", "Lactation Number"
                    If isDry = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                ' Days Since Calving shows once showProductionRows is cleared, either by a
                ' lactating or Dual Purpose group or by a sheet without doLocationFormatting.
                Case "Days Since Calving"
                    If showProductionRows = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)", "Age At First Calving (months)"
                    If isDry = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                Case "Milk Production (kg/day)", "Milk Production (lbs/day)", "Milk Fat", "Milk True Protein", "Milk Crude Protein", "Milk Lactose"
                    If showProductionRows = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                ' Current BCS (1-9) hides while showBCS9_Row is True; a Lactating Beef Cow group
                ' or a Beef breed type clears it.
                Case "BCS (1-9)", "Current BCS (1-9)"
                    If showBCS9_Row = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                ' Current BCS (1-5) hides while showBCS5_Row is True. A Lactating Dairy Cow group,
                ' a Dairy breed type or a sheet without doLocationFormatting clears it.
                Case "BCS (1-5)", "Current BCS (1-5)"
                    If showBCS5_Row = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                ' A target BCS row needs both its scale flag and showPriorBCSrows cleared; either
                ' one still True hides it.
                Case "Target BCS (1-9)", "Prior or Target BCS (1-9)"
                    If showBCS9_Row = True Then
                        Sheet.Rows(rowNum).Visible = False
                    ElseIf showPriorBCSrows = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                Case "Target BCS (1-5)", "Prior or Target BCS (1-5)"
                    If showBCS5_Row = True Then
                        Sheet.Rows(rowNum).Visible = False
                    ElseIf showPriorBCSrows = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                ' The lactating types, Dry Cow and Dual Purpose clear showPriorBCSrows, so heifer
                ' or growing groups alone leave this row hidden.
                Case "Days To Reach Target BCS"
                    If showPriorBCSrows = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                Case "Secondary Breed"
                    If showSecondBreed = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                Case "Tertiary Breed"
                    If showThirdBreed = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                ' A weight row first obeys the SBW or FBW display setting, which hides it
                ' outright, and only then the flags. With Show_SBW_Variables off, no SBW row shows
                ' whatever the groups hold.
                Case "Mean SBW (kg)", "Mean SBW (lbs)"
                    If showSBWVariables Then
                        If showInSBW_Row And showInFBW_Row Then
                            Sheet.Rows(rowNum).Visible = False
                        Else
                            Sheet.Rows(rowNum).Visible = True
                        End If
                    Else
                        Sheet.Rows(rowNum).Visible = False
                    End If
                Case "Mean FBW (kg)", "Mean FBW (lbs)"
                    If showFBWVariables Then
                        If showInSBW_Row And showInFBW_Row Then
                            Sheet.Rows(rowNum).Visible = False
                        Else
                            Sheet.Rows(rowNum).Visible = True
                        End If
                    Else
                        Sheet.Rows(rowNum).Visible = False
                    End If
                Case "Mature SBW (kg)", "Mature SBW (lbs)"
                    If showSBWVariables Then
                        ' The mature weight rows follow isDry, so under the display setting they
                        ' hide only on a location sheet made up entirely of Growing/Finishing
                        ' groups.
                        If isDry = True Then
                            Sheet.Rows(rowNum).Visible = False
                        Else
                            Sheet.Rows(rowNum).Visible = True
                        End If
                    Else
                        Sheet.Rows(rowNum).Visible = False
                    End If
                Case "Mature FBW (kg)", "Mature FBW (lbs)"
                    If showFBWVariables Then
                        If isDry = True Then
                            Sheet.Rows(rowNum).Visible = False
                        Else
                            Sheet.Rows(rowNum).Visible = True
                        End If
                    Else
                        Sheet.Rows(rowNum).Visible = False
                    End If
                Case "Final SBW (kg)", "Final SBW (lbs)"
                    If showSBWVariables Then
                        ' Only a Growing/Finishing group clears isNotPreg, so the final weight
                        ' rows and Final Body Fat appear only on sheets holding such a group.
                        If isNotPreg = True Then
                            Sheet.Rows(rowNum).Visible = False
                        Else
                            Sheet.Rows(rowNum).Visible = True
                        End If
                    Else
                        Sheet.Rows(rowNum).Visible = False
                    End If
                Case "Final FBW (kg)", "Final FBW (lbs)"
                    If showFBWVariables Then
                        If isNotPreg = True Then
                            Sheet.Rows(rowNum).Visible = False
                        Else
                            Sheet.Rows(rowNum).Visible = True
                        End If
                    Else
                        Sheet.Rows(rowNum).Visible = False
                    End If
                ' The Period-In and Period-Out rows both follow showOutFBW_Row. One Use Period
                ' In/Out group on the sheet reveals all the period rows that the display settings
                ' allow.
                Case "Period-In SBW (kg)", "Period-In SBW (lbs)", "Period-Out SBW (kg)", "Period-Out SBW (lbs)"
                    If showSBWVariables Then
                        If showOutFBW_Row = True Then
                            Sheet.Rows(rowNum).Visible = False
                        Else
                            Sheet.Rows(rowNum).Visible = True
                        End If
                    Else
                        Sheet.Rows(rowNum).Visible = False
                    End If
                Case "Period-In FBW (kg)", "Period-In FBW (lbs)", "Period-Out FBW (kg)", "Period-Out FBW (lbs)"
                    If showFBWVariables Then
                        If showOutFBW_Row = True Then
                            Sheet.Rows(rowNum).Visible = False
                        Else
                            Sheet.Rows(rowNum).Visible = True
                        End If
                    Else
                        Sheet.Rows(rowNum).Visible = False
                    End If
                Case "Final Body Fat"
                    If isNotPreg = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
                Case "Scale Weight?"
                    If isDry = True Then
                        Sheet.Rows(rowNum).Visible = False
                    Else
                        Sheet.Rows(rowNum).Visible = True
                    End If
            End Select
        Next rowNum
        'set column properties
        Dim sheetRightAlignCol As Integer = -1
        ' columnWidth starts at the row header width and adds each group column's width up to the
        ' first blank-labelled column. That column's index becomes sheetRightAlignCol, or stays -1
        ' when every column holds a group. The group columns passed on the way are unlocked and
        ' made visible.
        Dim columnWidth As Integer = CInt(Sheet.RowHeader.Columns(0).Width)
        Dim column1Width As Integer

        'dont widen location columns and hide any animal group columns that are to the right of the animal group ghosts
        If Sheet.Columns.Count > 0 Then
            Dim i As Integer
            For i = 0 To Sheet.Columns.Count - 1
                If Sheet.Columns(i).Label = " " Then
                    sheetRightAlignCol = i
                    Exit For
                Else
                    Sheet.Columns(i).Locked = False
                    Sheet.Columns(i).Visible = True
                    columnWidth = CInt(columnWidth + Sheet.Columns(i).Width)
                End If
            Next
            Try
                ' The leftover client width is shared equally among the filler columns. With a
                ' client width of 1000, a used width of 400, a 17-pixel scroll bar and 20 columns
                ' with fillers from index 5, this is (1000 - 400 - 17) / 15, about 39. The Finally
                ' block then raises it to the 100-pixel minimum. Any exception in the calculation
                ' falls back to the row header width.
                column1Width = CInt((ClientSize.Width - columnWidth - fpCattleInputs.VerticalScrollBarWidth) / (Sheet.Columns.Count - sheetRightAlignCol))

            Catch ex As Exception
                column1Width = CInt(Sheet.RowHeader.Columns(0).Width)
            Finally
                If column1Width < 100 Then column1Width = 100
            End Try

            ' After the Finally block, column1Width is at least 100. Each filler column takes that
            ' width and is locked, so no input can be typed into it.
            If sheetRightAlignCol >= 0 Then 'there were animal group ghosts so widen them
                For i = sheetRightAlignCol To Sheet.Columns.Count - 1
                    If column1Width > 0 Then
                        Sheet.Columns(i).Width = column1Width
                        Sheet.Columns(i).Locked = True
                    Else
                        Sheet.Columns(i).Visible = False
                        Sheet.Columns(i).Locked = True
                    End If
                Next
            End If
        End If


        ' Stripes count visible rows only, so hidden rows do not break the alternation: the first
        ' visible row gets OddRowColor, the next EvenRowColor, and so on.
        Dim rowinst As Integer = -1
        For i As Integer = 0 To Sheet.Rows.Count - 1
            If Sheet.Rows(i).Visible = True Then
                rowinst = rowinst + 1
                If rowinst Mod 2 = 0 Then
                    Sheet.Rows(i).BackColor = CNCPS_Main.Settings.OddRowColor
                Else
                    Sheet.Rows(i).BackColor = CNCPS_Main.Settings.EvenRowColor
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Redraws one group's column after an edit. It asks the group to recompute through
    ''' TargetWeightsAndGain, then rewrites the matching column on sheet 0 and on the location's own
    ''' sheet. A column matches when its header label is the name and row 0 is the location. If
    ''' nothing matches, sheetCol keeps its earlier value, 0 at first. When newCattleName is given,
    ''' it replaces CattleName for every lookup.
    ''' </summary>
    Public Sub Re_SetUpCattle(ByVal LocationName As String, ByVal CattleName As String, Optional ByVal newCattleName As String = "")
        Dim nameToMatch As String
        If newCattleName = "" Then
            nameToMatch = CattleName
        Else
            nameToMatch = newCattleName
        End If
        ' The recomputation runs on the farm object before any cell is rewritten, so the refreshed
        ' column shows the new values.
        CNCPS_Main.Farm.Locations(LocationName).Cattle(nameToMatch).TargetWeightsAndGain()
        Dim sheetIndex As Integer = 0
        Dim sheetCol As Integer
        Dim sheetInst As Integer
        For sheetInst = 0 To fpCattleInputs.Sheets(0).Columns.Count - 1
            If (fpCattleInputs.Sheets(0).ColumnHeader.Columns(sheetInst).Label = nameToMatch And _
                (fpCattleInputs.Sheets(0).Cells(0, sheetInst).Value = LocationName)) Then
                sheetCol = sheetInst
                Exit For
            End If
        Next
        SetUpCattleColumn(fpCattleInputs.Sheets(0), sheetCol, LocationName, nameToMatch)

        ' The location sheet is looked up by name only when there are several sheets. Otherwise
        ' sheetIndex stays 0 and sheet 0 is rewritten a second time.
        If fpCattleInputs.Sheets.Count > 1 Then
            For c As Integer = 0 To fpCattleInputs.Sheets.Count - 1
                If fpCattleInputs.Sheets(c).SheetName = LocationName Then
                    sheetIndex = c
                    Exit For
                End If
            Next
        End If

        For sheetInst = 0 To fpCattleInputs.Sheets(sheetIndex).Columns.Count - 1
            If (fpCattleInputs.Sheets(sheetIndex).ColumnHeader.Columns(sheetInst).Label = nameToMatch And _
                (fpCattleInputs.Sheets(sheetIndex).Cells(0, sheetInst).Value = LocationName)) Then
                sheetCol = sheetInst
                Exit For
            End If
        Next

        SetUpCattleColumn(fpCattleInputs.Sheets(sheetIndex), sheetCol, LocationName, nameToMatch)
    End Sub


    ''' <summary>
    ''' Rewrites the values and lock states of one existing column from the farm model, row by row
    ''' in the same order as SetUpLocationSheet. It leaves unchanged the combo cell types of the
    ''' location, animal type, breed, breeding system, coat, panting and scale weight rows, so it
    ''' works on a column SetUpLocationSheet has already built. The additive and gain rows do get
    ''' their cell type again, because it depends on breed type and animal type, which the edit may
    ''' have changed.
    ''' </summary>
    Public Sub SetUpCattleColumn(ByVal Sheet As FarPoint.Win.Spread.SheetView, ByVal col As Integer, ByVal LocationName As String, ByVal CattleName As String)
        Dim r As Integer = 0
        Dim thisCattle As CNCPS_Class_Library.clsCattle = CNCPS_Main.Farm.Locations(LocationName).Cattle(CattleName)

        'Set up Cell properties of cells that are locked according to Animal type and bred or not
        'This is set for each column based on its cattle group's animal type
        Dim lockPregcells As Boolean
        Dim lockNotPreg As Boolean
        Dim isLact As Boolean
        Dim isLactBeef As Boolean
        ' The same lock flags as in SetUpLocationSheet, derived from the group's current animal
        ' type, so an Animal Type edit re-locks the whole column.
        Select Case thisCattle.AnimalType
            Case "Lactating Dairy Cow"
                lockPregcells = False
                lockNotPreg = False
                isLact = True
                isLactBeef = False
            Case "Lactating Beef Cow"
                lockPregcells = False
                lockNotPreg = False
                isLact = True
                isLactBeef = True
            Case "Dry Cow"
                lockPregcells = False
                lockNotPreg = False
                isLact = False
                isLactBeef = False
            Case "Replacement Heifer"
                lockPregcells = False
                lockNotPreg = True
                isLact = False
                isLactBeef = False
            Case "Growing/Finishing"
                lockPregcells = True
                lockNotPreg = True
                isLact = False
                isLactBeef = False
            Case "Dual Purpose"
                lockPregcells = False
                lockNotPreg = False
                isLact = True
                isLactBeef = False
        End Select

        With Sheet
            .ColumnHeader.Columns(col).Label = thisCattle.Name
            .Cells(r, col).Value = thisCattle.Location
            r = r + 1

            .Cells(r, col).Value = thisCattle.AnimalType
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = thisCattle.NumAnimals
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = thisCattle.DaysInCycle
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.Age
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = thisCattle.DaysPreg
            If lockPregcells Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = thisCattle.DaysSinceCalving
            If Not isLact Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.CalvingInterval
            If lockPregcells Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            Dim nLactations As Integer
            ' Same lactation count as in SetUpLocationSheet; for Age 30, AOFC 24 and
            ' CalvingInterval 12 it gives 1 + Floor(6 / 12) = 1.
            If thisCattle.Age < thisCattle.AOFC Then
                nLactations = 0
            ElseIf thisCattle.CalvingInterval > 0 Then
                nLactations = CInt((1) + Math.Floor((thisCattle.Age - thisCattle.AOFC) / thisCattle.CalvingInterval))
            Else
                nLactations = 0
            End If
            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = nLactations
            .Cells(r, col).Locked = True
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.CBW)
            If lockPregcells Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.AOFC
            If lockPregcells Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal1Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.MilkProduction)
            If Not isLact Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.MilkFat
            If Not isLact Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.MilkProtein
            If Not isLact Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.MilkProtein / 0.93
            If Not isLact Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.MilkLactose
            If Not isLact Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.BCS9
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.BCS5
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.Target_BCS9
            If lockNotPreg Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            .Cells(r, col).Value = thisCattle.Target_BCS5
            If lockNotPreg Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = thisCattle.DaysToReachTargetBCS
            If lockNotPreg Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).Value = thisCattle.BreedType
            r = r + 1

            .Cells(r, col).Value = thisCattle.BreedingSystem
            r = r + 1

            .Cells(r, col).Value = thisCattle.Breed_1
            r = r + 1

            .Cells(r, col).Value = thisCattle.Breed_2
            r = r + 1

            .Cells(r, col).Value = thisCattle.Breed_3
            r = r + 1

            ' The additive cell type is chosen again here, since an edit to breed type or animal
            ' type can move a group between the combo and the locked plain cell.
            If thisCattle.BreedType <> "Dairy" Then
                .Cells(r, col).CellType = cboAdditive
                .Cells(r, col).Value = thisCattle.Additive
                .Cells(r, col).Locked = False
                r = r + 1
            Else
                Select Case thisCattle.AnimalType
                    Case "Replacement Heifer", "Growing/Finishing"
                        .Cells(r, col).CellType = cboAdditive
                        .Cells(r, col).Value = thisCattle.Additive
                        .Cells(r, col).Locked = False
                        r = r + 1
                    Case Else
                        .Cells(r, col).CellType = New FarPoint.Win.Spread.CellType.GeneralCellType
                        .Cells(r, col).Value = thisCattle.Additive
                        .Cells(r, col).Locked = True
                        r = r + 1
                End Select
            End If

            If CNCPS_Main.Settings.Metric Then
                .Cells(r, col).CellType = CNCPS_Main.Decimal1Cell
            Else
                .Cells(r, col).CellType = CNCPS_Main.Decimal2Cell
            End If
            .Cells(r, col).Value = ConversionFunctions.DisplaySmDepth(thisCattle.HairDepth)
            r = r + 1

            .Cells(r, col).Value = thisCattle.CoatCondition
            r = r + 1

            .Cells(r, col).Value = thisCattle.Panting
            r = r + 1

            ' Scale Weight locks by animal type directly. Growing/Finishing is the one type that
            ' sets lockPregcells, so the result matches SetUpLocationSheet.
            .Cells(r, col).Value = thisCattle.Scale_Weight
            If thisCattle.AnimalType = "Growing/Finishing" Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            ' Because the gain list depends on the animal type, after an Animal Type edit the
            ' drop-down offers that type's list, with the stored HowToComputeGain written into it.
            Select Case thisCattle.AnimalType
                Case "Replacement Heifer"
                    .Cells(r, col).CellType = cbo3Gain
                Case "Growing/Finishing"
                    .Cells(r, col).CellType = cboGain_NoSWG
                Case Else
                    .Cells(r, col).CellType = cboGain_NoPeriod
            End Select

            .Cells(r, col).Value = thisCattle.HowToComputeGain
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal3Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.MeanSBW)
            If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal3Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.MeanFBW)
            If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.MatureSBW)
            If thisCattle.AnimalType = "Growing/Finishing" Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.MatureFBW)
            If thisCattle.AnimalType = "Growing/Finishing" Then
                .Cells(r, col).Locked = True
            Else
                .Cells(r, col).Locked = False
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal3Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.PeriodInSBW)
            ' As in SetUpLocationSheet, the period weights and days unlock only under Use Period
            ' In/Out, and ADG only under Use Inputted ADG.
            If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(r, col).Locked = False
            Else
                .Cells(r, col).Locked = True
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal3Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.PeriodOutSBW)
            If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(r, col).Locked = False
            Else
                .Cells(r, col).Locked = True
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal3Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.PeriodInFBW)
            If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(r, col).Locked = False
            Else
                .Cells(r, col).Locked = True
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal3Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.PeriodOutFBW)
            If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(r, col).Locked = False
            Else
                .Cells(r, col).Locked = True
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.FinalSBW)
            If (thisCattle.AnimalType = "Replacement Heifer") Or (thisCattle.AnimalType = "Growing/Finishing") Then
                .Cells(r, col).Locked = False
            Else
                .Cells(r, col).Locked = True
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.FinalFBW)
            If (thisCattle.AnimalType = "Replacement Heifer") Or (thisCattle.AnimalType = "Growing/Finishing") Then
                .Cells(r, col).Locked = False
            Else
                .Cells(r, col).Locked = True
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = thisCattle.DaysInPeriod
            If thisCattle.HowToComputeGain = "Use Period In/Out" Then
                .Cells(r, col).Locked = False
            Else
                .Cells(r, col).Locked = True
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal3Cell
            .Cells(r, col).Value = ConversionFunctions.DisplayWeight(thisCattle.ADG)
            If thisCattle.HowToComputeGain = "Use Inputted ADG" Then
                .Cells(r, col).Locked = False
            Else
                .Cells(r, col).Locked = True
            End If
            r = r + 1

            .Cells(r, col).CellType = CNCPS_Main.Decimal0Cell
            .Cells(r, col).Value = thisCattle.FinalBodyFat
            r = r + 1

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the drop-down menus under the hidden main menu strip from the active sheet. On a
    ''' location sheet, each command lists that location's groups. On the All Locations sheet, or
    ''' any sheet whose name is not a location, each command lists locations with their groups
    ''' nested beneath, and Create lists locations instead of acting at once. Items are cleared and
    ''' recreated with new handlers on every call. Paste is enabled only while OpCenter.clipCattle
    ''' holds a group.
    ''' </summary>
    Public Sub SetUpMainMenu()
        Dim selectedRow As Integer
        selectedRow = fpCattleInputs.ActiveSheetIndex

        Dim LocationFound As Boolean = False
        Dim sheetVal As String
        ' With a negative sheet index nothing is rebuilt, and the previous menus stay as they are.
        If selectedRow >= 0 Then
            sheetVal = fpCattleInputs.Sheets(selectedRow).SheetName

            If CNCPS_Main.Farm.Locations IsNot Nothing AndAlso CNCPS_Main.Farm.LocationNames.Count > 0 Then
                Dim locationRow As Integer
                For locationRow = 0 To CNCPS_Main.Farm.LocationNames.Count - 1
                    If sheetVal = CNCPS_Main.Farm.LocationNames(locationRow) Then
                        LocationFound = True
                        Exit For
                    End If
                Next locationRow
            End If
            ' A sheet whose name is not among LocationNames gets the All Locations layout.
            If Not LocationFound Then
                selectedRow = 0
                sheetVal = "All Locations"
            End If

            'clear drop down menus
            tsmCreateNewCattleGroup.DropDownItems.Clear()
            tsmRenameCattleGroup.DropDownItems.Clear()
            tsmCutCattleGroup.DropDownItems.Clear()
            tsmCopyCattleGroup.DropDownItems.Clear()
            tsmDeleteCattleGroup.DropDownItems.Clear()

            If sheetVal = "All Locations" Then

                'fill drop down menus
                Dim mnuCreateNewLocation As System.Windows.Forms.ToolStripMenuItem
                Dim mnuRenameLocation As System.Windows.Forms.ToolStripMenuItem
                Dim mnuCutLocation As System.Windows.Forms.ToolStripMenuItem
                Dim mnuCopyLocation As System.Windows.Forms.ToolStripMenuItem
                Dim mnuDeleteLocation As System.Windows.Forms.ToolStripMenuItem
                Dim mnuCutCattle As System.Windows.Forms.ToolStripMenuItem
                Dim mnuCopyCattle As System.Windows.Forms.ToolStripMenuItem
                Dim mnuRenameCattle As System.Windows.Forms.ToolStripMenuItem
                Dim mnuDeleteCattle As System.Windows.Forms.ToolStripMenuItem
                Dim cn As String

                Dim i As Integer
                For i = 0 To CNCPS_Main.Farm.LocationNames.Count - 1

                    'add each location
                    mnuCreateNewLocation = New System.Windows.Forms.ToolStripMenuItem
                    mnuCreateNewLocation.Text = CNCPS_Main.Farm.LocationNames(i)
                    tsmCreateNewCattleGroup.DropDownItems.Add(mnuCreateNewLocation)
                    ' Only the Create items carry a handler at location level. Rename, Cut, Copy
                    ' and Delete act through the group items nested under each location, whose
                    ' handlers read the location back from OwnerItem.Text.
                    AddHandler mnuCreateNewLocation.Click, AddressOf mnuCreateCattleLocation_Click

                    mnuRenameLocation = New System.Windows.Forms.ToolStripMenuItem
                    mnuRenameLocation.Text = CNCPS_Main.Farm.LocationNames(i)
                    tsmRenameCattleGroup.DropDownItems.Add(mnuRenameLocation)

                    mnuCutLocation = New System.Windows.Forms.ToolStripMenuItem
                    mnuCutLocation.Text = CNCPS_Main.Farm.LocationNames(i)
                    tsmCutCattleGroup.DropDownItems.Add(mnuCutLocation)

                    mnuCopyLocation = New System.Windows.Forms.ToolStripMenuItem
                    mnuCopyLocation.Text = CNCPS_Main.Farm.LocationNames(i)
                    tsmCopyCattleGroup.DropDownItems.Add(mnuCopyLocation)

                    mnuDeleteLocation = New System.Windows.Forms.ToolStripMenuItem
                    mnuDeleteLocation.Text = CNCPS_Main.Farm.LocationNames(i)
                    tsmDeleteCattleGroup.DropDownItems.Add(mnuDeleteLocation)

                    'add each cattle group for the location
                    For Each cn In CNCPS_Main.Farm.Locations(CNCPS_Main.Farm.LocationNames(i)).CattleNames
                        mnuRenameCattle = New System.Windows.Forms.ToolStripMenuItem
                        mnuRenameCattle.Text = cn
                        mnuRenameLocation.DropDownItems.Add(mnuRenameCattle)
                        AddHandler mnuRenameCattle.Click, AddressOf tsmRenameCattleLocation_Name_Click

                        mnuCutCattle = New System.Windows.Forms.ToolStripMenuItem
                        mnuCutCattle.Text = cn
                        mnuCutLocation.DropDownItems.Add(mnuCutCattle)
                        AddHandler mnuCutCattle.Click, AddressOf tsmCutCattleLocation_Name_Click

                        mnuCopyCattle = New System.Windows.Forms.ToolStripMenuItem
                        mnuCopyCattle.Text = cn
                        mnuCopyLocation.DropDownItems.Add(mnuCopyCattle)
                        AddHandler mnuCopyCattle.Click, AddressOf tsmCopyCattleLocation_Name_Click

                        mnuDeleteCattle = New System.Windows.Forms.ToolStripMenuItem
                        mnuDeleteCattle.Text = cn
                        mnuDeleteLocation.DropDownItems.Add(mnuDeleteCattle)
                        AddHandler mnuDeleteCattle.Click, AddressOf tsmDeleteCattleLocation_Name_Click
                    Next
                Next
            Else
                Dim mnuCutCattle As System.Windows.Forms.ToolStripMenuItem
                Dim mnuCopyCattle As System.Windows.Forms.ToolStripMenuItem
                Dim mnuRenameCattle As System.Windows.Forms.ToolStripMenuItem
                Dim mnuDeleteCattle As System.Windows.Forms.ToolStripMenuItem
                Dim cn As String

                ' In the flat layout the handlers take the location from the active sheet's name,
                ' not from the menu item.
                For Each cn In CNCPS_Main.Farm.Locations(sheetVal).CattleNames
                    mnuRenameCattle = New System.Windows.Forms.ToolStripMenuItem
                    mnuRenameCattle.Text = cn
                    tsmRenameCattleGroup.DropDownItems.Add(mnuRenameCattle)
                    AddHandler mnuRenameCattle.Click, AddressOf tsmRenameCattle_Name_Click

                    mnuCutCattle = New System.Windows.Forms.ToolStripMenuItem
                    mnuCutCattle.Text = cn
                    tsmCutCattleGroup.DropDownItems.Add(mnuCutCattle)
                    AddHandler mnuCutCattle.Click, AddressOf tsmCutCattle_Name_Click

                    mnuCopyCattle = New System.Windows.Forms.ToolStripMenuItem
                    mnuCopyCattle.Text = cn
                    tsmCopyCattleGroup.DropDownItems.Add(mnuCopyCattle)
                    AddHandler mnuCopyCattle.Click, AddressOf tsmCopyCattle_Name_Click

                    mnuDeleteCattle = New System.Windows.Forms.ToolStripMenuItem
                    mnuDeleteCattle.Text = cn
                    tsmDeleteCattleGroup.DropDownItems.Add(mnuDeleteCattle)
                    AddHandler mnuDeleteCattle.Click, AddressOf tsmDeleteCattle_Name_Click
                Next
            End If

            'item(s) on the menus were selected
            'check if the clip board is empty and disable the past option

            If IsNothing(OpCenter.clipCattle) Then
                ' The main and context Paste items are enabled together from the same clipboard
                ' check.
                tsmPasteCattleGroup.Enabled = False
                con_tsmPasteCattleGroup.Enabled = False
            Else
                tsmPasteCattleGroup.Enabled = True
                con_tsmPasteCattleGroup.Enabled = True
            End If


        End If

    End Sub
#End Region

#Region " All Major Functions "

    ''' <summary>
    ''' Adds a group to a location. It proposes a short default name from the location's animal type
    ''' and lets the user confirm or change it through GetNewCattleName. It then creates the group
    ''' through OpCenter and rebuilds sheet 0, the location's own sheet and the menus. A cancelled
    ''' or empty name ends the call before anything changes.
    ''' </summary>
    Public Sub Cattle_Create(ByVal LocationName As String)

        Dim animType As String
        Dim defaultCattleName As String = ""
        Dim UniqueCattleNum As Integer = 1
        Dim newCattleName As String
        Dim selectedRow As Integer = fpCattleInputs.ActiveSheetIndex

        ' The new group's animal type comes from the location, not from any existing group. A type
        ' outside the six listed leaves the default name empty.
        animType = CNCPS_Main.Farm.Locations(LocationName).AnimalType
        Select Case animType
            Case "Lactating Dairy Cow" : defaultCattleName = "LDC"
            Case "Lactating Beef Cow" : defaultCattleName = "LBC"
            Case "Dry Cow" : defaultCattleName = "DC"
            Case "Replacement Heifer" : defaultCattleName = "RH"
            Case "Growing/Finishing" : defaultCattleName = "GF"
            Case "Dual Purpose" : defaultCattleName = "DP"
        End Select
        ' A taken default gets a numeric suffix. With LDC and LDC 1 taken, the search tries LDC 1,
        ' then LDC 2, which is free. With n groups in the location it tries at most LDC 1 to LDC
        ' n.
        If CNCPS_Main.Farm.Locations(LocationName).CattleNames.Contains(defaultCattleName) Then
            Dim baseCattleName As String = defaultCattleName
            UniqueCattleNum = 1
            Dim i As Integer
            For i = 0 To CNCPS_Main.Farm.Locations(LocationName).Cattle.Count - 1
                defaultCattleName = baseCattleName & " " & UniqueCattleNum
                If Not CNCPS_Main.Farm.Locations(LocationName).CattleNames.Contains(defaultCattleName) Then Exit For
                UniqueCattleNum = UniqueCattleNum + 1
            Next i
        End If

        newCattleName = GetNewCattleName(LocationName, defaultCattleName, "Create New Cattle Group")
        If newCattleName = "" Then Exit Sub
        'create the new cattle group

        Try
            ' Any failure is rethrown as an ApplicationException carrying only the message, so
            ' callers see the text but not the original exception type.
            OpCenter.CreateNewCattle(LocationName, newCattleName, animType)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        ' noEditing stays True through the rebuild, so an edit committed while sheets are refilled
        ' is reverted rather than saved.
        noEditing = True
        'refresh the location property and animal group properties columns on all sheets
        SetUpLocationSheet(Nothing, fpCattleInputs.Sheets(0))
        CustomizeSheet(fpCattleInputs.Sheets(0))

        'Now fill the sheet column for each location

        If fpCattleInputs.Sheets.Count > 1 Then
            ' With several sheets, the location's sheet is found by name and rebuilt too. If no
            ' name matches, sheetIndex stays 0 and sheet 0 is rebuilt a second time.
            Dim sheetIndex As Integer = 0
            Dim i As Integer
            For i = 0 To fpCattleInputs.Sheets.Count - 1
                If LocationName = fpCattleInputs.Sheets(i).SheetName Then
                    sheetIndex = i
                    Exit For
                End If
            Next
            SetUpLocationSheet(CNCPS_Main.Farm.Locations(LocationName), fpCattleInputs.Sheets(sheetIndex))

            CustomizeSheet(fpCattleInputs.Sheets(sheetIndex))
        End If
        'reset fpActive sheet index so it doesnt point to the All Locations sheet in a colsed Locations sheet was active
        SetUpMainMenu()
        ' The menus are built from whatever sheet is active after the rebuild; only then is the
        ' sheet that was active on entry restored. If that changes the sheet, ActiveSheetChanged
        ' rebuilds the menus again.
        fpCattleInputs.ActiveSheetIndex = selectedRow
        fpCattleInputs.Refresh()
        noEditing = False
    End Sub
    ''' <summary>
    ''' Asks for a new name that is unique within the location and renames the group through
    ''' OpCenter. Afterwards only the menus are rebuilt, so the drop-downs list the new name. An
    ''' empty answer or Cancel leaves everything unchanged.
    ''' </summary>
    Public Sub Cattle_Rename(ByVal LocationName As String, ByVal CattleName As String)
        Dim newCattleName As String = GetNewCattleName(LocationName, CattleName, "Rename Cattle")
        If newCattleName = "" Then Exit Sub

        Try
            OpCenter.RenameCattle(LocationName, CattleName, newCattleName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        SetUpMainMenu()

    End Sub
    ''' <summary>
    ''' Removes a group through OpCenter.CutCattle and redraws everything with SetUp, since removing
    ''' a column shifts the columns after it. The active sheet index is saved first and restored
    ''' afterwards, before the menus are rebuilt once more.
    ''' </summary>
    Public Sub Cattle_Cut(ByVal LocationName As String, ByVal CattleName As String)
        Dim selectedRow As Integer
        Try
            OpCenter.CutCattle(LocationName, CattleName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        selectedRow = fpCattleInputs.ActiveSheetIndex
        SetUp()
        fpCattleInputs.ActiveSheetIndex = selectedRow
        SetUpMainMenu()
    End Sub
    ''' <summary>
    ''' Only hands the group to OpCenter.CopyCattle. The Paste items become enabled the next time
    ''' SetUpMainMenu or a right-click CellClick checks OpCenter.clipCattle.
    ''' </summary>
    Public Sub Cattle_Copy(ByVal LocationName As String, ByVal CattleName As String)
        OpCenter.CopyCattle(LocationName, CattleName)

    End Sub
    ''' <summary>
    ''' Pastes the clipboard group into the active location sheet or, on the All Locations sheet,
    ''' back into the group's own location. For the paste, the clipboard object's name and location
    ''' are changed to the target values. They are set back afterwards, so the same clipboard group
    ''' can be pasted again under a fresh name.
    ''' </summary>
    Public Sub Cattle_Paste()
        If IsNothing(OpCenter.clipCattle) Then Exit Sub 'check for safety

        Dim selectedRow As Integer
        Dim sheetCattleLocationName As String = fpCattleInputs.ActiveSheet.SheetName
        Dim clipCattleName As String = OpCenter.clipCattle.Name
        Dim clipCattleLocationName As String = OpCenter.clipCattle.Location
        Dim newCattleName As String

        'assign a unique cattle name to the clip cattle object
        If sheetCattleLocationName <> "All Locations" Then
            ' A name clash in the target location is resolved by GetUniqueCattleName, which gives
            ' a Copy of name.
            newCattleName = GetUniqueCattleName(sheetCattleLocationName, OpCenter.clipCattle.Name)
        Else
            If Not CNCPS_Main.Farm.LocationNames.Contains(OpCenter.clipCattle.Location) Then Exit Sub
            newCattleName = GetUniqueCattleName(OpCenter.clipCattle.Location, OpCenter.clipCattle.Name)
        End If

        OpCenter.clipCattle.Name = newCattleName

        'assign the sheet location to the clip board cattled location name (if the location has not been deleeted).
        'do nothing if it has been deleted
        If sheetCattleLocationName <> "All Locations" Then
            OpCenter.clipCattle.Location = sheetCattleLocationName
        Else
            ' On the All Locations sheet the paste goes to the group's original location. Nothing
            ' is pasted when that location is no longer on the farm.
            If CNCPS_Main.Farm.LocationNames.Contains(OpCenter.clipCattle.Location) Then
                sheetCattleLocationName = OpCenter.clipCattle.Location
            Else
                Exit Sub
            End If
        End If

        OpCenter.PasteCattle(sheetCattleLocationName, OpCenter.clipCattle)

        'refresh the location property and animal group properties columns on all sheets
        selectedRow = fpCattleInputs.ActiveSheetIndex
        ' As in Cattle_Create, noEditing covers the rebuild of sheet 0 and of the target
        ' location's sheet.
        noEditing = True
        SetUpLocationSheet(Nothing, fpCattleInputs.Sheets(0))
        CustomizeSheet(fpCattleInputs.Sheets(0))

        'Now fill the all location sheet column for each location
        If fpCattleInputs.Sheets.Count > 1 Then
            Dim sheetIndex As Integer = 0
            Dim i As Integer
            For i = 0 To fpCattleInputs.Sheets.Count - 1
                If sheetCattleLocationName = fpCattleInputs.Sheets(i).SheetName Then
                    sheetIndex = i
                    Exit For
                End If
            Next
            ' The target location's own sheet is rebuilt as well; if no sheet carries its name,
            ' sheet 0 is rebuilt a second time.
            SetUpLocationSheet(CNCPS_Main.Farm.Locations(sheetCattleLocationName), fpCattleInputs.Sheets(sheetIndex))
            CustomizeSheet(fpCattleInputs.Sheets(sheetIndex))
        End If

        'reset fpActive sheet index so it doesnt point to the All Locations sheet in a closed Locations sheet was active
        fpCattleInputs.ActiveSheetIndex = selectedRow

        'update all the data now
        fpCattleInputs.Refresh()

        SetUpMainMenu()

        'set object back to original values (though could be argued that they should be renamed if pasted to another location
        'which would require a name change
        OpCenter.clipCattle.Name = clipCattleName
        OpCenter.clipCattle.Location = clipCattleLocationName
        noEditing = False

    End Sub
    ''' <summary>
    ''' Deletes a group through OpCenter and then rebuilds every sheet with SetUp, restoring the
    ''' active sheet index before the menus are rebuilt. No confirmation is asked here.
    ''' </summary>
    Public Sub Cattle_Delete(ByVal LocationName As String, ByVal CattleName As String)
        Dim selectedRow As Integer
        Try
            OpCenter.DeleteCattle(LocationName, CattleName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'refresh the location property and animal group properties columns on all sheets
        selectedRow = fpCattleInputs.ActiveSheetIndex
        SetUp()

        'reset fpActive sheet index so it doesnt point to the All Locations sheet in a closed Locations sheet was active
        fpCattleInputs.ActiveSheetIndex = selectedRow

        SetUpMainMenu()
    End Sub

    ''' <summary>
    ''' Loops on an input box until the user enters a name that passes CNCPS_Main.checkAlphaNumeric
    ''' and matches no group of the location, or cancels. Cancel and an empty entry both return an
    ''' empty string, which callers treat as abort. catType is the dialog title, and DefaultName is
    ''' the prefilled text, the same on every retry.
    ''' </summary>
    Public Function GetNewCattleName(ByVal Location As String, ByVal DefaultName As String, ByVal catType As String) As String

        'get name from user.  This will be the name of the new cattle group
        Dim newCattleName As String = ""
        Dim uniqueName As Boolean = False
        Dim cmsg As String

        While Not uniqueName
            newCattleName = InputBox("Enter Cattle Name", catType, DefaultName)
            If newCattleName = "" Then Return ""
            'check that name is unique
            uniqueName = True
            Dim cn As String
            For Each cn In CNCPS_Main.Farm.Locations(Location).CattleNames
                ' Uniqueness is checked only against this location's CattleNames, so groups in
                ' other locations may share the name.
                If newCattleName = cn Then uniqueName = False : Exit For
            Next
            'else make sure that the new name is a valid disk file name
            If Not CNCPS_Main.checkAlphaNumeric(newCattleName, True) Then
                cmsg = "Cattle names must begin with a letter and can only contain letters, numbers and the underscore ('_') character."
                MsgBox(cmsg, MsgBoxStyle.Information, "Illegal Cattle Name")
                uniqueName = False
                'else if valid name then check if unique.
            ElseIf Not uniqueName Then
                cmsg = "This name has been assigned to another cattle group.  Please select another."
                MsgBox(cmsg, MsgBoxStyle.Information, "Cattle Name Already Exists")
            End If
        End While

        Return newCattleName

    End Function

    ''' <summary>
    ''' Returns CattleName unchanged when the location has no group of that name. Otherwise it
    ''' builds a Copy of name, with two spaces after of: Cow becomes Copy of  Cow, then Copy of  Cow
    ''' (2), Copy of  Cow (3) and so on while each is taken. For a name that already holds the
    ''' prefix, the first nine characters, the prefix length, are dropped along with a trailing (n)
    ''' suffix, so Copy of  Cow (3) yields Copy of  Cow (2) or the next free number.
    ''' </summary>
    Public Function GetUniqueCattleName(ByVal LocationName As String, ByVal CattleName As String) As String

        Dim count As Integer
        Dim alreadyUsed As Boolean
        Dim newCattleName As String = ""

        'first just test that the name is unique.  It should be since pasting into different Location, but jsut in case Location had been renamed and name existed there...

        If Not CNCPS_Main.Farm.Locations(LocationName).CattleNames.Contains(CattleName) Then
            Return CattleName
        End If

        If Not CattleName.Contains("Copy of  ") Then
            'name is not already derived from a copy command

            'assign new name to copied Cattle based on old name
            newCattleName = "Copy of  " & CattleName
            'if a cattle group with this name doesn't already exist then assign it
            If Not CNCPS_Main.Farm.Locations(LocationName).CattleNames.Contains(newCattleName) Then
                Return newCattleName
            Else
                'now we have to create a new name since the default was alredy used.
                'asign a unique name for the copied cattle
                count = 1
                alreadyUsed = False
                ' alreadyUsed stays False, so the loop ends only through Return, with the first
                ' free count from 2 upward.
                Do
                    count = count + 1
                    newCattleName = "Copy of  " & CattleName & " (" & CStr(count) & ")"
                    If Not CNCPS_Main.Farm.Locations(LocationName).CattleNames.Contains(newCattleName) Then
                        Return newCattleName
                    End If
                Loop Until alreadyUsed
            End If
        Else
            ' Substring(9) drops the nine characters of the prefix, both spaces included; names
            ' made by this function start with it.
            Dim name As String = CattleName.Substring(9)
            If name.EndsWith(")") Then
                Dim i As Integer = name.LastIndexOf(" (")
                'we have a name with a numbered suffix
                'restore the origional name to create default name
                name = name.Remove(i)
            End If
            count = 1
            alreadyUsed = False
            Dim newName As String
            Do
                count = count + 1
                newName = "Copy of  " & name & " (" & CStr(count) & ")"
                If Not CNCPS_Main.Farm.Locations(LocationName).CattleNames.Contains(newName) Then
                    Return newName
                End If
            Loop Until alreadyUsed
        End If

        Return ""
    End Function
#End Region

#Region " Events "
    Private Sub tsmCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCloseForm.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the main module's reference to this form once it closes, so CNCPS_Main no longer
    ''' points at a closed form.
    ''' </summary>
    Private Sub frmCattleInputs_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            CNCPS_Main.CattleInputsForm = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Captures the cell's value as edit mode starts. Every later comparison and restore in
    ''' EditModeOff and Input_Check uses this value.
    ''' </summary>
    Private Sub fpCattleInputs_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpCattleInputs.EditModeOn
        holdVal = fpCattleInputs.ActiveSheet.ActiveCell.Value
    End Sub

    ''' <summary>
    ''' Commits or undoes one edit. Under noEditing the old value is put back first, so Input_Check
    ''' sees no change. Otherwise Input_Check applies the edit. On EXIT or CANCEL the old value
    ''' returns silently. Any other text is an error from OpCenter, shown after the value is
    ''' restored.
    ''' </summary>
    Private Sub fpCattleInputs_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpCattleInputs.EditModeOff
        If noEditing Then
            fpCattleInputs.ActiveSheet.ActiveCell.Value = holdVal
        End If

        Dim rtnStr As String = "OK"
        rtnStr = Input_Check(fpCattleInputs.ActiveSheet.ActiveCell)
        If rtnStr <> "OK" Then
            If rtnStr = "EXIT" Or rtnStr = "CANCEL" Then
                fpCattleInputs.ActiveSheet.ActiveCell.Value = holdVal
            Else
                fpCattleInputs.ActiveSheet.ActiveCell.Value = holdVal
                MsgBox(rtnStr, MsgBoxStyle.Information, "Invalid Entry")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching sheets can end edit mode on the old sheet. noEditing stays True until
    ''' ActiveSheetChanged, so that edit is reverted instead of saved.
    ''' </summary>
    Private Sub fpCattleInputs_ActiveSheetChanging(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ActiveSheetChangingEventArgs) Handles fpCattleInputs.ActiveSheetChanging
        noEditing = True
    End Sub

    ''' <summary>
    ''' Edits resume on the new sheet, and the menus are rebuilt for its layout.
    ''' </summary>
    Private Sub fpCattleInputs_ActiveSheetChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpCattleInputs.ActiveSheetChanged
        noEditing = False
        SetUpMainMenu()
    End Sub

    ''' <summary>
    ''' Every click rebuilds the context menu's Create submenu. On the All Locations sheet it lists
    ''' the locations; elsewhere it stays empty, so clicking Create acts at once for the active
    ''' sheet's location. A right-click, flagged by MouseDown, also enables the group commands
    ''' according to where the click landed.
    ''' </summary>
    Private Sub fpCattleInputs_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpCattleInputs.CellClick

        Dim selectedSheet As Integer = fpCattleInputs.ActiveSheetIndex
        Dim sheetName As String = fpCattleInputs.Sheets(selectedSheet).SheetName
        selRow = e.Row
        selCol = e.Column

        con_tsmCreateNewCattleGroup.DropDownItems.Clear()
        If sheetName = "All Locations" Then
            Dim mnuCreateNewLocation As System.Windows.Forms.ToolStripMenuItem
            Dim i As Integer
            For i = 0 To CNCPS_Main.Farm.LocationNames.Count - 1
                mnuCreateNewLocation = New System.Windows.Forms.ToolStripMenuItem
                mnuCreateNewLocation.Text = CNCPS_Main.Farm.LocationNames(i)
                con_tsmCreateNewCattleGroup.DropDownItems.Add(mnuCreateNewLocation)
                AddHandler mnuCreateNewLocation.Click, AddressOf mnuCreateCattleLocation_Click
            Next
        End If
        con_tsmCreateNewCattleGroup.Enabled = True

        If rtMouseBtn Then
            ' A data cell in a group column or a column header enables the group commands. A
            ' filler column's cell or a row header disables them, while Paste follows the
            ' clipboard. The sheet corner disables everything, Paste included.
            If Not e.RowHeader And Not e.ColumnHeader Then
                'make sure it is not the location group header column
                If fpCattleInputs.ActiveSheet.Columns(selCol).Label <> " " Then
                    con_tsmRenameCattleGroup.Enabled = True
                    con_tsmCutCattleGroup.Enabled = True
                    con_tsmCopyCattleGroup.Enabled = True
                    'check if the clip board is empty and disable the past option
                    If IsNothing(OpCenter.clipCattle) Then
                        con_tsmPasteCattleGroup.Enabled = False
                    Else
                        con_tsmPasteCattleGroup.Enabled = True
                    End If
                    con_tsmDeleteCattleGroup.Enabled = True
                Else
                    con_tsmRenameCattleGroup.Enabled = False
                    con_tsmCutCattleGroup.Enabled = False
                    con_tsmCopyCattleGroup.Enabled = False
                    'check if the clip board is empty and disable the past option
                    If IsNothing(OpCenter.clipCattle) Then
                        con_tsmPasteCattleGroup.Enabled = False
                    Else
                        con_tsmPasteCattleGroup.Enabled = True
                    End If
                    con_tsmDeleteCattleGroup.Enabled = False
                End If

            ElseIf e.RowHeader And Not e.ColumnHeader Then
                con_tsmRenameCattleGroup.Enabled = False
                con_tsmCutCattleGroup.Enabled = False
                con_tsmCopyCattleGroup.Enabled = False
                'check if the clip board is empty and disable the past option
                If IsNothing(OpCenter.clipCattle) Then
                    con_tsmPasteCattleGroup.Enabled = False
                Else
                    con_tsmPasteCattleGroup.Enabled = True
                End If
                con_tsmDeleteCattleGroup.Enabled = False

            ElseIf Not e.RowHeader And e.ColumnHeader Then
                con_tsmRenameCattleGroup.Enabled = True
                con_tsmCutCattleGroup.Enabled = True
                con_tsmCopyCattleGroup.Enabled = True
                'check if the clip board is empty and disable the past option
                If IsNothing(OpCenter.clipCattle) Then
                    con_tsmPasteCattleGroup.Enabled = False
                Else
                    con_tsmPasteCattleGroup.Enabled = True
                End If
                con_tsmDeleteCattleGroup.Enabled = True
            Else
                con_tsmRenameCattleGroup.Enabled = False
                con_tsmCutCattleGroup.Enabled = False
                con_tsmCopyCattleGroup.Enabled = False
                con_tsmPasteCattleGroup.Enabled = False
                con_tsmDeleteCattleGroup.Enabled = False

            End If

            rtMouseBtn = False

        End If

    End Sub

    ''' <summary>
    ''' Records which button was pressed, for the CellClick that follows the press.
    ''' </summary>
    Private Sub fpCattleInputs_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpCattleInputs.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False

        End If


    End Sub
    ''' <summary>
    ''' Validates and saves one edited cell. The property name is the row label, the group is the
    ''' column header and the location is row 0 of the column, and all three go to
    ''' OpCenter.EditCattle. The function returns OK when the edit is saved or unchanged, EXIT or
    ''' CANCEL when it should be undone silently, and an error message otherwise. After saving, the
    ''' listed rows rerun CustomizeSheet, and the group's column is always redrawn.
    ''' </summary>
    Private Function Input_Check(ByVal cattleCell As FarPoint.Win.Spread.Cell) As String
        Dim result As MsgBoxResult
        Dim colnum As Integer
        Dim selLocation As String
        Dim selCattleGroup As String
        Dim Msg As String
        Dim cellProperty As String
        Dim newVal As Object
        Dim rowIndex As Integer = cattleCell.Row.Index
        colnum = cattleCell.Column.Index
        selLocation = CType(fpCattleInputs.ActiveSheet.Cells(0, colnum).Value, String)
        selCattleGroup = fpCattleInputs.ActiveSheet.ColumnHeader.Columns(colnum).Label

        cellProperty = cattleCell.Row.Label
        newVal = cattleCell.Value

        ' SettingUp short-circuits before any comparison, so nothing is saved while it is set.
        If SettingUp Then Return "EXIT"

        'now reject the dropdown items

        If TypeName(newVal) = TypeName(holdVal) Then
            'same type check for equality
            If newVal = holdVal Then Return "OK"
        ElseIf Not (IsNumeric(newVal) And IsNumeric(holdVal)) Then
            ' A change of value type goes ahead only when both values are numeric, such as 5 and
            ' 5.5. Otherwise, for example a number replaced by text, the edit is dropped. A value
            ' of the same type that equals the old one has already returned OK without reaching
            ' OpCenter.
            Return "EXIT"
        End If

        ' Changing the animal type asks for confirmation first. Cancel returns CANCEL, and
        ' EditModeOff then puts back the old type, held as its string form.
        If cellProperty = "Animal Type" Then
            Dim partialMsg As String
            partialMsg = CStr(holdVal)
            Msg = "Changing the Animal Type will reset the current " & newVal & "." & vbCrLf & "inputs to the default values for a " & vbCrLf & vbCrLf & "Do you wish to continue?"
            result = MsgBox(Msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel, "Animal Type Change Warning")
            If result = MsgBoxResult.Cancel Then
                holdVal = partialMsg
                Return "CANCEL"
            End If
        End If

        'Set the properties on the screen that don't affect other cells values
        If cellProperty <> "Location" Then
            Try
                ' The location from row 0 identifies the group for every row except Location
                ' itself. A failure message from OpCenter is returned to EditModeOff, which
                ' restores the cell and shows it.
                OpCenter.EditCattle(selLocation, selCattleGroup, cellProperty, newVal)
            Catch ex As Exception
                Msg = ex.Message
                'restore original values and return
                Return Msg
            End Try
        Else
            ' For the Location row, the group is looked up under its old location, held in
            ' holdVal, because row 0 already shows the new one.
            Try
                OpCenter.EditCattle(CStr(holdVal), selCattleGroup, cellProperty, newVal)
            Catch ex As Exception
                Msg = ex.Message
                'restore original values and return
                Return Msg
            End Try
        End If

        'refresh sheets if values were changed
        Select Case cellProperty
            ' Edits to these rows rerun CustomizeSheet on the active sheet, recomputing row
            ' visibility, filler widths and stripes before the column is redrawn.
            Case "Animal Type", "Breed Type", "Breeding System", "How To Compute Gain?", _
                "Mean SBW (kg)", "Mean SBW (lbs)", "Mature SBW (kg)", "Mature SBW (lbs)", _
                "Period-In SBW (kg)", "Period-In SBW (lbs)", "Period-Out SBW (kg)", "Period-Out SBW (lbs)", _
                "Final SBW (kg)", "Final SBW (lbs)", _
                "Mean FBW (kg)", "Mean FBW (lbs)", "Mature FBW (kg)", "Mature FBW (lbs)", _
                "Period-In FBW (kg)", "Period-In FBW (lbs)", "Period-Out FBW (kg)", "Period-Out FBW (lbs)", _
                "Final FBW (kg)", "Final FBW (lbs)", _
                "Days in Growth Period", "ADG (kg/day)", "ADG (lbs/day)"
                CustomizeSheet(fpCattleInputs.ActiveSheet)
        End Select

        ' The column is redrawn from the farm model on sheet 0 and on the location's own sheet,
        ' using the location now in row 0.
        Re_SetUpCattle(selLocation, selCattleGroup)

        Return "OK"
    End Function

#Region " Menu Handlers "
    ''' <summary>
    ''' A location item's text is the location name, which is all this handler needs.
    ''' </summary>
    Private Sub mnuCreateCattleLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationToCreateIn As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Cattle_Create(LocationToCreateIn)
    End Sub

    ''' <summary>
    ''' Shared by the main and context Create items. When the main item has location sub-items, as
    ''' in the All Locations layout, the click is left to those sub-items. Otherwise the group is
    ''' created in the active sheet's location.
    ''' </summary>
    Private Sub tsmCreateNewCattleGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCreateNewCattleGroup.Click, con_tsmCreateNewCattleGroup.Click
        If tsmCreateNewCattleGroup.DropDownItems.Count > 0 Then Exit Sub
        Dim s As String = fpCattleInputs.ActiveSheet.SheetName
        If s <> "All Locations" Then Cattle_Create(s)
    End Sub

    ''' <summary>
    ''' The parent item's text is the location, because SetUpMainMenu nests each group under its
    ''' location in the All Locations layout.
    ''' </summary>
    Private Sub tsmRenameCattleLocation_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Cattle_Rename(LocationName, CattleName)
    End Sub


    ''' <summary>
    ''' Handler for the flat layout: the location is the active sheet, and on the All Locations
    ''' sheet the click does nothing.
    ''' </summary>
    Private Sub tsmRenameCattle_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationName As String = fpCattleInputs.ActiveSheet.SheetName
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        If LocationName <> "All Locations" Then
            Cattle_Rename(LocationName, CattleName)
        End If
    End Sub

    ''' <summary>
    ''' Nested-layout cut: the location comes from the parent item, so this works from the All
    ''' Locations sheet.
    ''' </summary>
    Private Sub tsmCutCattleLocation_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Cattle_Cut(LocationName, CattleName)

    End Sub

    Private Sub tsmCutCattle_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationName As String = fpCattleInputs.ActiveSheet.SheetName
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        If LocationName <> "All Locations" Then
            Cattle_Cut(LocationName, CattleName)

        End If
    End Sub

    ''' <summary>
    ''' Nested-layout copy: the location comes from the parent item and the group from the clicked
    ''' item.
    ''' </summary>
    Private Sub tsmCopyCattleLocation_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Cattle_Copy(LocationName, CattleName)
    End Sub

    Private Sub tsmCopyCattle_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationName As String = fpCattleInputs.ActiveSheet.SheetName
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        If LocationName <> "All Locations" Then
            Cattle_Copy(LocationName, CattleName)

        End If
    End Sub
    Private Sub tsmPasteCattleGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPasteCattleGroup.Click
        Cattle_Paste()
    End Sub
    Private Sub con_tsmPasteCattleGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmPasteCattleGroup.Click
        Cattle_Paste()
    End Sub
    Private Sub tsmDeleteCattleLocation_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).OwnerItem.Text
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Cattle_Delete(LocationName, CattleName)
    End Sub

    Private Sub tsmDeleteCattle_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocationName As String = fpCattleInputs.ActiveSheet.SheetName
        Dim CattleName As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        If LocationName <> "All Locations" Then
            Cattle_Delete(LocationName, CattleName)

        End If
    End Sub

    ''' <summary>
    ''' The context handlers act on the column saved by the last CellClick: its header label is the
    ''' group and row 0 its location.
    ''' </summary>
    Private Sub con_tsmRenameCattleGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles con_tsmRenameCattleGroup.Click
        Dim LocationName As String = CType(fpCattleInputs.ActiveSheet.Cells(0, selCol).Value, String)
        Dim CattleName As String = fpCattleInputs.ActiveSheet.Columns(selCol).Label
        Cattle_Rename(LocationName, CattleName)
    End Sub

    Private Sub con_tsmCutCattleGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles con_tsmCutCattleGroup.Click
        Dim LocationName As String = CType(fpCattleInputs.ActiveSheet.Cells(0, selCol).Value, String)
        Dim CattleName As String = fpCattleInputs.ActiveSheet.Columns(selCol).Label
        Cattle_Cut(LocationName, CattleName)
    End Sub

    Private Sub con_tsmCopyCattleGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles con_tsmCopyCattleGroup.Click
        Dim LocationName As String = CType(fpCattleInputs.ActiveSheet.Cells(0, selCol).Value, String)
        Dim CattleName As String = fpCattleInputs.ActiveSheet.Columns(selCol).Label
        Cattle_Copy(LocationName, CattleName)
    End Sub

    Private Sub con_tsmDeleteCattleGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles con_tsmDeleteCattleGroup.Click
        Dim LocationName As String = CType(fpCattleInputs.ActiveSheet.Cells(0, selCol).Value, String)
        Dim CattleName As String = fpCattleInputs.ActiveSheet.Columns(selCol).Label
        Cattle_Delete(LocationName, CattleName)
    End Sub
#End Region

#End Region

End Class
