''' <summary>
''' Dialog that shows every farm location as one grid column and each location attribute as one row.
''' SetUpLocationsSpread fills the grid from Farm, ResizeLocationsForm fits the window to it, and
''' SetUpMenus builds per-location submenus. In-cell edits go from EditModeOn to EditModeOff to
''' Input_Check and then EditLocation, which uses the column header as the location name and the row
''' header as the attribute name. Create, rename, copy and delete arrive from the menus or the
''' right-click menu and pass through the Location_ helpers.
''' </summary>
Public Class frmLocations
    ''' <summary>
    ''' Cell value captured when editing starts; EditModeOff puts it back if the new value is
    ''' rejected, and Input_Check compares against it to detect an unchanged cell.
    ''' </summary>
    Dim holdVal As Object
    ''' <summary>
    ''' Held True while SetUpLocationsSpread rebuilds the grid and reset to False when it finishes.
    ''' </summary>
    Dim SettingUp As Boolean
    ''' <summary>
    ''' Grid position of the last clicked cell. The right-click menu handlers read selCol to find
    ''' the location, so it must be set by CellClick before those menu items run.
    ''' </summary>
    Dim selRow As Integer
    Dim selCol As Integer
    ''' <summary>
    ''' Set by a right-button MouseDown and consumed by the next CellClick, which uses it to choose
    ''' which right-click menu items are enabled.
    ''' </summary>
    Dim rtMouseBtn As Boolean = False
    'Location Combo Boxes
    Dim cboBooleanstr() As String
    ''' <summary>
    ''' One shared cell type per combo list; every location column reuses the same instance for its
    ''' row.
    ''' </summary>
    Dim cboBoolean As New FarPoint.Win.Spread.CellType.ComboBoxCellType
    Dim cboLocationTypestr() As String
    Dim cboLocationType As New FarPoint.Win.Spread.CellType.ComboBoxCellType
    Dim cboAnimalTypestr() As String
    Dim cboAnimalType As New FarPoint.Win.Spread.CellType.ComboBoxCellType
    ''' <summary>
    ''' Applied to the row and column headers so long labels stay on one line; ResizeLocationsForm
    ''' then sizes the headers to their preferred widths.
    ''' </summary>
    Dim noWrap As New FarPoint.Win.Spread.CellType.GeneralCellType
    
    ''' <summary>
    ''' InitializeComponent must run first because SetUp reads and configures fpLocations and the
    ''' menu items it creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetUp()
    End Sub

    ''' <summary>
    ''' Applies program-wide font and alternating row colours, then builds the combo cell types
    ''' before the grid because SetUpLocationsSpread assigns them to cells. Menus come last.
    ''' </summary>
    Public Sub SetUp()
        Dim i As Integer

        With fpLocations
            .Font = Settings.ProgramFont
            For i = 0 To .Sheets.Count - 1
                .Sheets(i).AlternatingRows(0).BackColor = Settings.OddRowColor
                .Sheets(i).AlternatingRows(1).BackColor = Settings.EvenRowColor
            Next i
        End With

        DefineComboBoxSettings()
        SetUpLocationsSpread()
        SetUpMenus()
    End Sub

    ''' <summary>
    ''' The string arrays are the exact combo entries, so a location's stored LocationType,
    ''' AnimalType and StormExposure values appear selected only when they equal one of these texts.
    ''' MaxDrop limits how many entries show before the list scrolls.
    ''' </summary>
    Sub DefineComboBoxSettings()
        cboBooleanstr = New String() {"True", "False"}
        cboBoolean.Items = cboBooleanstr
        cboBoolean.MaxDrop = 2
        cboLocationTypestr = New String() {"-", "Tie-Stall", "Small Free-Stall", "Large Free-Stall (Close Parlor)", "Large Free-Stall (Far Parlor)", _
                                "Dry Lots", "Intensive Grazing", "Continuous Grazing", "Confinement Location", "Confinement Location (30-50 sq. ft)", _
                                "Dry Lot (50-100 sq. ft/hd)", "Dry Lot (100-200 sq. ft/hd)", "Dry Lot (> 200 sq. ft/hd)"}
        cboLocationType.Items = cboLocationTypestr
        cboLocationType.MaxDrop = 6
        cboAnimalTypestr = New String() {"Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Replacement Heifer", "Growing/Finishing", "Dual Purpose"}
        cboAnimalType.Items = cboAnimalTypestr
        cboAnimalType.MaxDrop = 5

        noWrap.WordWrap = False
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch: labels first, then one column per entry in
    ''' Farm.LocationNames, filling rows in the same fixed order as the labels. Input_Check depends
    ''' on each row label exactly matching an attribute name that EditLocation accepts. The unit
    ''' words in the labels follow Settings.Metric, and the shown values come through the Display
    ''' conversion helpers.
    ''' </summary>
    Public Sub SetUpLocationsSpread()
        Dim currentRow, currentColum, i As Integer
        Dim aLocation As clsLocation
        Dim spd As FarPoint.Win.Spread.SheetView = fpLocations.Sheets(0)

        SettingUp = True

        ' Clearing the columns drops every old location column, so renamed or deleted locations do
        ' not linger.
        spd.Columns.Count = 0   'Empty Current Inputs
        ' 100 rows is only a working allowance; the real count is set after the last row is
        ' written.
        spd.Rows.Count = 100    'Make a few rows to work w/ though not actually set until ending
        spd.RowHeader.DefaultStyle.CellType = noWrap
        currentRow = 0

        'Row Labels
        spd.RowHeader.Rows(currentRow).Label = "Location Type"
        currentRow = currentRow + 1
        spd.RowHeader.Rows(currentRow).Label = "Animal Type"
        currentRow = currentRow + 1
        If Settings.Metric Then
            spd.RowHeader.Rows(currentRow).Label = "Temperature (deg. C)"
        Else
            spd.RowHeader.Rows(currentRow).Label = "Temperature (deg. F)"
        End If
        currentRow = currentRow + 1
        If Settings.Metric Then
            spd.RowHeader.Rows(currentRow).Label = "Previous Temperature (deg. C)"
        Else
            spd.RowHeader.Rows(currentRow).Label = "Previous Temperature (deg. F)"
        End If
        currentRow = currentRow + 1
        spd.RowHeader.Rows(currentRow).Label = "Relative Humidity (%)"
        currentRow = currentRow + 1
        spd.RowHeader.Rows(currentRow).Label = "Previous Relative Humidity (%)"
        currentRow = currentRow + 1
        If Settings.Metric Then
            spd.RowHeader.Rows(currentRow).Label = "Wind Speed (kph)"
        Else
            spd.RowHeader.Rows(currentRow).Label = "Wind Speed (mph)"
        End If
        currentRow = currentRow + 1
        If Settings.Metric Then
            spd.RowHeader.Rows(currentRow).Label = "Previous Wind Speed (kph)"
        Else
            spd.RowHeader.Rows(currentRow).Label = "Previous Wind Speed (mph)"
        End If
        currentRow = currentRow + 1
        spd.RowHeader.Rows(currentRow).Label = "Hours in Sun"
        currentRow = currentRow + 1
        spd.RowHeader.Rows(currentRow).Label = "Previous Hours in Sun"
        currentRow = currentRow + 1
        spd.RowHeader.Rows(currentRow).Label = "Storm Exposure?"
        currentRow = currentRow + 1
        If Settings.Metric Then
            spd.RowHeader.Rows(currentRow).Label = "Minimum Night Temperature (deg. C)"
        Else
            spd.RowHeader.Rows(currentRow).Label = "Minimum Night Temperature (deg. F)"
        End If
        currentRow = currentRow + 1
        spd.RowHeader.Rows(currentRow).Label = "Hours Standing"
        currentRow = currentRow + 1
        spd.RowHeader.Rows(currentRow).Label = "Number of Position Changes"
        currentRow = currentRow + 1
        If Settings.Metric Then
            spd.RowHeader.Rows(currentRow).Label = "Flat Distance Walked (m)"
        Else
            spd.RowHeader.Rows(currentRow).Label = "Flat Distance Walked (ft)"
        End If
        currentRow = currentRow + 1
        If Settings.Metric Then
            spd.RowHeader.Rows(currentRow).Label = "Sloped Distance Walked (m)"
        Else
            spd.RowHeader.Rows(currentRow).Label = "Sloped Distance Walked (ft)"
        End If
        currentRow = currentRow + 1
        If Settings.Metric Then
            spd.RowHeader.Rows(currentRow).Label = "Mud Depth (cm)"
        Else
            spd.RowHeader.Rows(currentRow).Label = "Mud Depth (in)"
        End If
        currentRow = currentRow + 1
        ' Starts at -1 so the first increment inside the loop places the first location in column
        ' 0.
        currentColum = -1

        spd.ColumnHeader.Visible = True
        'Value Columns
        If Farm.Locations.Count > 0 Then
            For i = 0 To Farm.LocationNames.Count - 1
                ' Columns follow the order of Farm.LocationNames, and each name is also the key
                ' used to fetch the location object.
                aLocation = Farm.Locations(Farm.LocationNames(i))
                currentRow = 0
                currentColum = currentColum + 1
                Me.fpLocations.Sheets(0).AddColumns(currentColum, 1)

                spd.ColumnHeader.DefaultStyle.CellType = noWrap
                ' The header label is the only link from a column back to its location.
                ' Input_Check, the right-click menu handlers and deletions all read it as the
                ' location name.
                spd.ColumnHeader.Columns(currentColum).Label = aLocation.Name

                ' Row 0 must stay Location Type and row 1 Animal Type; the increments below walk
                ' down the rows in exactly the order the labels were written.
                spd.Cells(currentRow, currentColum).CellType = cboLocationType
                spd.Cells(currentRow, currentColum).Value = aLocation.LocationType
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = cboAnimalType
                spd.Cells(currentRow, currentColum).Value = aLocation.AnimalType
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = DisplayTemp(aLocation.Temp)
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = DisplayTemp(aLocation.Prev_Temp)
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = aLocation.RH
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = aLocation.Prev_RH
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal1Cell
                spd.Cells(currentRow, currentColum).Value = DisplayWindSpeed(aLocation.Wind)
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal1Cell
                spd.Cells(currentRow, currentColum).Value = DisplayWindSpeed(aLocation.Prev_Wind)
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = aLocation.HrsInSun
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = aLocation.Prev_HrsInSun
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = cboBoolean
                spd.Cells(currentRow, currentColum).Value = aLocation.StormExposure
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = DisplayTemp(aLocation.MinNightTemp)
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = aLocation.HrsStanding
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = aLocation.NumPositionChanges
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = DisplayDistance(aLocation.FlatDistance)
                currentRow = currentRow + 1
                
                spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                spd.Cells(currentRow, currentColum).Value = DisplayDistance(aLocation.SlopedDistance)
                currentRow = currentRow + 1
            
                ' Mud depth shows two decimals in inches but none in centimetres, because the unit
                ' is smaller.
                If Settings.Metric Then
                    spd.Cells(currentRow, currentColum).CellType = Decimal0Cell
                Else
                    spd.Cells(currentRow, currentColum).CellType = Decimal2Cell
                End If
                
                spd.Cells(currentRow, currentColum).Value = DisplaySmDepth(aLocation.MudDepth)
                currentRow = currentRow + 1
            Next i
        End If

        ' After 17 attribute rows currentRow is 17, so the 100 working rows are cut to 17.
        spd.Rows.Count = currentRow    'Set the amount of Rows that there will really be
        spd = Nothing
        ResizeLocationsForm()
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Sizes the grid and form to fit the content. Each column gets 10% more than its preferred
    ''' width. Height is the column header plus each row's height plus 1. Width is the row header
    ''' plus all columns plus the vertical scroll bar. Width is capped at 80% of MainForm's client
    ''' width. Example: a 200 row header, three 80-wide columns and a 17 scroll bar give w = 457,
    ''' but a 500-wide main form caps it at 400.
    ''' </summary>
    Public Sub ResizeLocationsForm()
        Dim i, j, Col, Row As Integer
        Dim w, h As Integer
        Dim spd As FarPoint.Win.Spread.SheetView

        w = 0
        h = 0

        ' Limits are loosened first so setting ClientSize below is not clamped by the bounds left
        ' from an earlier resize.
        Me.MinimumSize = New Size(0, 0)
        Me.MaximumSize = New Size(5000, 5000)
        ' The vertical bar is forced on while measuring so VerticalScrollBarWidth is included in
        ' the width total.
        fpLocations.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always

        spd = fpLocations.Sheets(0)
        spd.RowHeader.Columns(0).Width = spd.RowHeader.Columns(0).GetPreferredWidth

        If fpLocations.Sheets(0).Columns.Count > 0 Then
            For Col = 0 To fpLocations.Sheets(0).Columns.Count - 1
                spd.Columns(Col).Width = 1.1 * spd.GetPreferredColumnWidth(Col)
            Next Col
        End If


        ' The range call needs at least one column; with none, Columns.Count - 1 would be -1.
        If spd.Columns.Count > 0 Then
            spd.Cells(0, 0, spd.Rows.Count - 1, spd.Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            spd.Cells(0, 0, spd.Rows.Count - 1, spd.Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        End If

        spd.ColumnHeader.Rows(0).Height = spd.ColumnHeader.Rows(0).GetPreferredHeight
        spd = Nothing

        h = fpLocations.ActiveSheet.ColumnHeader.Rows(0).Height
        For Row = 0 To fpLocations.ActiveSheet.Rows.Count - 1
            ' The extra 1 per row allows for the grid line between rows.
            h = h + (fpLocations.ActiveSheet.Rows(Row).Height + 1)
        Next Row
        w = fpLocations.ActiveSheet.RowHeader.Columns(0).Width
        For Col = 0 To fpLocations.ActiveSheet.Columns.Count - 1
            w = w + fpLocations.ActiveSheet.Columns(Col).Width
        Next Col
        ' A negative bar width is replaced by a flat 2-pixel allowance.
        If fpLocations.VerticalScrollBarWidth >= 0 Then
            w = w + fpLocations.VerticalScrollBarWidth
        Else
            w = w + 2
        End If

        If w > 0.8 * MainForm.ClientSize.Width Then
            w = 0.8 * MainForm.ClientSize.Width
        End If
        ' Docking is turned off so explicit Height and Width can be set, then restored to Fill at
        ' the end so the grid follows later user resizing.
        fpLocations.Dock = DockStyle.None
        If fpLocations.HorizontalScrollBarHeight >= 0 Then
            h = (h + fpLocations.HorizontalScrollBarHeight) + 1
        Else
            h = h + 2
        End If

        fpLocations.Height = h + 2
        fpLocations.Width = w + 2
        ' The extra 10 on each side matches the form's 5-pixel padding and the grid placed at (5,
        ' 5).
        Me.ClientSize = New Size(fpLocations.Width + 10, fpLocations.Height + 10)
        fpLocations.Location = New Point(5, 5)
        ' The form may be widened by hand only up to 90% of the main window; its height limit is
        ' fixed at the height just computed.
        Me.MaximumSize = New Size(0.9 * MainForm.ClientSize.Width, Me.Size.Height)
        fpLocations.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        fpLocations.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        fpLocations.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Rebuilds the Rename, Copy and Delete submenus with one item per location. Each item's Text
    ''' is the location name, which the shared click handlers read back from the sender. Existing
    ''' items are cleared first so a rebuild does not duplicate entries.
    ''' </summary>
    Public Sub SetUpMenus()
        Dim LocationMenuItem, LocationCopyMenuItem, LocationDeleteMenuItem As ToolStripMenuItem
        Dim i As Integer

        tsmRenameLocation.DropDownItems.Clear()
        tsmCopyLocation.DropDownItems.Clear()
        tsmDeleteLocation.DropDownItems.Clear()

        If Farm.LocationNames.Count > 0 Then
            For i = 0 To Farm.LocationNames.Count - 1
                LocationMenuItem = New ToolStripMenuItem

                LocationMenuItem.Text = Farm.LocationNames(i)
                tsmRenameLocation.DropDownItems.Add(LocationMenuItem)
                AddHandler LocationMenuItem.Click, AddressOf tsmRenameLocation_Click

                LocationCopyMenuItem = New ToolStripMenuItem

                LocationCopyMenuItem.Text = Farm.LocationNames(i)
                tsmCopyLocation.DropDownItems.Add(LocationCopyMenuItem)
                AddHandler LocationCopyMenuItem.Click, AddressOf tsmCopyLocation_Click

                LocationDeleteMenuItem = New ToolStripMenuItem

                LocationDeleteMenuItem.Text = Farm.LocationNames(i)
                tsmDeleteLocation.DropDownItems.Add(LocationDeleteMenuItem)
                AddHandler LocationDeleteMenuItem.Click, AddressOf tsmDeleteLocation_Click

                ' When the farm has exactly one location its Delete entry is disabled;
                ' Location_Delete refuses that case as well.
                If Farm.Locations.Count = 1 Then
                    LocationDeleteMenuItem.Enabled = False
                Else
                    LocationDeleteMenuItem.Enabled = True
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Offers the next free "Location N" as the default name; an empty result from
    ''' GetNewLocationName means the user cancelled, and nothing is created.
    ''' </summary>
    Private Sub Location_Create()
        Dim LocName As String
        Dim PromptForName As Boolean

        LocName = GetNewLocationName(GetUniqueDefaultLocationName, "Create New Location")
        PromptForName = False

        If LocName <> "" Then
            ' Nothing is passed as the second argument, while Location_Copy passes a prepared
            ' location object here.
            CreateLocation(LocName, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' An empty result from GetNewLocationName means the user cancelled, and the location keeps its
    ''' old name.
    ''' </summary>
    Private Sub Location_Rename(ByVal LocationName As String)
        Dim NewLocName As String

        NewLocName = GetNewLocationName(LocationName, "Rename Location")

        If NewLocName <> "" Then
            RenameLocation(LocationName, NewLocName)
        End If
    End Sub

    ''' <summary>
    ''' Builds the name for the copy by stripping any "Copy of " prefix and any trailing " (n)" from
    ''' the source name, then adding the lowest free suffix. Example: copying "Copy of Barn (2)"
    ''' strips it to "Barn". If "Copy of Barn" and "Copy of Barn (2)" both exist, x climbs from 2 to
    ''' 3 and the new name is "Copy of Barn (3)".
    ''' </summary>
    Private Sub Location_Copy(ByVal LocationName As String)
        Dim NewLocName As String = ""
        Dim x As Integer = 2
        Dim b As Boolean = False
        Dim SourceName As String = LocationName

        If InStr(LocationName, "Copy of ") = 1 Then
            ' "Copy of " is 8 characters long, so Mid from position 9 keeps everything after it.
            LocationName = Mid(LocationName, 9)
        End If

        If LocationName.EndsWith(")") Then
            Dim position As Integer = LocationName.LastIndexOf(" (")
            If position >= 0 Then
                LocationName = LocationName.Remove(position)
            End If
        End If

        If Farm.LocationNames.Contains("Copy of " & LocationName) Then
            ' x starts at 2 because the unsuffixed "Copy of X" counts as the first copy.
            Do While b = False
                If Farm.LocationNames.Contains("Copy of " & LocationName & " (" & x & ")") Then
                    x = x + 1
                Else
                    NewLocName = "Copy of " & LocationName & " (" & x & ")"
                    b = True
                End If
            Loop
        Else
            NewLocName = "Copy of " & LocationName
        End If

        If NewLocName <> "" Then
            ' The new clsLocation is built from the location being copied, and
            ' carries the new name.
            Dim location As clsLocation = New clsLocation(Farm.Locations(SourceName), NewLocName)
            CreateLocation(NewLocName, location)
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation, naming every cattle group in the location because those groups are
    ''' deleted with it. The last location can never be deleted; that check replaces the message and
    ''' exits before any prompt.
    ''' </summary>
    Private Sub Location_Delete(ByVal LocationName As String)
        Dim Msg As String
        Dim i As Integer
        Dim Ans As MsgBoxResult

        If Farm.Locations(LocationName).CattleNames.Count > 0 Then
            Msg = "Are you sure you wish to delete Location: " & LocationName & "?" & vbCrLf & vbCrLf & "Deleting this location will also delete the following groups:" & vbCrLf & vbCrLf
        Else
            Msg = "Are you sure you wish to delete Location: " & LocationName & "?"
        End If

        If Farm.Locations.Count = 1 Then
            Msg = "A Farm must contain at least one Location." & vbCrLf & _
                    "If you wish to delete this one, you must create a new one first."
            MsgBox(Msg, MsgBoxStyle.Information, "Cannot Delete Only Location")
            Exit Sub
        End If

        ' Group names are comma-separated with a line break after every fifth. With seven groups A
        ' to G the list reads "A, B, C, D, E," then a new line, then "F, G".
        For i = 0 To Farm.Locations(LocationName).CattleNames.Count - 1
            Msg = Msg & Farm.Locations(LocationName).CattleNames(i)

            If i < Farm.Locations(LocationName).CattleNames.Count - 1 Then
                If (i + 1) Mod 5 = 0 Then
                    Msg = Msg & ", " & vbCrLf
                Else
                    Msg = Msg & ", "
                End If
            End If
        Next i

        Ans = MsgBox(Msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Confirm Location Deletion")

        If Ans = MsgBoxResult.Cancel Then
            Exit Sub
        End If


        DeleteLocation(LocationName)
        ' The deleted column is gone, so selCol is moved one column left.
        selCol = selCol - 1
    End Sub

    ''' <summary>
    ''' Prompts with InputBox until the name is acceptable or the user cancels. Cancel or an empty
    ''' entry returns "". The checks, in order, are: at least one alphabetic character, not purely
    ''' numeric, not an existing location name (exact, case-sensitive), and not "All Locations". A
    ''' rejected entry shows a message and prompts again with the same default.
    ''' </summary>
    Function GetNewLocationName(ByVal DefaultName As String, ByVal BType As String) As String
        Dim NewName As String = ""
        Dim Msg As String
        Dim Unique As Boolean
        Dim X, Y As Integer
        Dim ExtName As Boolean
        Dim Name As String

        Unique = False

        ' Positions the prompt relative to this form, below the main window's tool strip.
        X = Me.Left + 75
        Y = System.Windows.Forms.SystemInformation.Border3DSize.Height + MainForm.ToolStrip.Height + Me.Top + 150

        While Unique = False
            NewName = InputBox("Enter Location Name:", BType, DefaultName, X, Y)

            If NewName = "" Then
                Return ""
            End If

            ExtName = False

            For Each Name In Farm.LocationNames
                If NewName = Name Then
                    ExtName = True
                    Exit For
                End If
            Next

            If Not checkAlphaNumeric(NewName, True) Then
                Msg = "Location names must contain at least one alphabetic character."
                MsgBox(Msg, MsgBoxStyle.Information, "Illegal Location Name")
            ElseIf IsNumeric(NewName) Then
                Msg = "Location names must contain at least one alphabetic character."
                MsgBox(Msg, MsgBoxStyle.Information, "Illegal Location Name")
            ElseIf ExtName = True Then
                Msg = "This name has been assigned to another location.  Please select another."
                MsgBox(Msg, MsgBoxStyle.Information, "Location Name Already Exists")
            ElseIf NewName = "All Locations" Then
                Msg = "You cannot name a location 'All Locations'.  Please select another name."
                MsgBox(Msg, MsgBoxStyle.Information, "Location Name Already Exists")
            Else
                Unique = True
            End If
        End While


        If Unique = True Then
            Return NewName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Counts up from 1 until "Location N" is unused. Example: with "Location 1" and "Location 2"
    ''' taken it returns "Location 3". It always ends because there are finitely many locations.
    ''' </summary>
    Function GetUniqueDefaultLocationName() As String
        Dim stop1 As String = ""
        Dim LocationNum As Integer = 1

        While stop1 = ""
            If Not LocationNameExists("Location " & LocationNum) Then
                stop1 = "Location " & LocationNum
            Else
                LocationNum = LocationNum + 1
            End If
        End While

        Return stop1
    End Function

    ''' <summary>
    ''' Exact, case-sensitive match against Farm.LocationNames.
    ''' </summary>
    Function LocationNameExists(ByVal LocName As String) As Boolean
        Dim i As Integer

        For i = 0 To Farm.LocationNames.Count - 1
            If Farm.LocationNames(i) = LocName Then
                Return True
            End If
        Next i

        Return False
    End Function

    ''' <summary>
    ''' Remembers the value before editing so a failed check can restore it and Input_Check can tell
    ''' whether anything changed.
    ''' </summary>
    Private Sub fpLocations_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpLocations.EditModeOn
        holdVal = fpLocations.ActiveSheet.ActiveCell.Value
    End Sub

    ''' <summary>
    ''' Runs the check on the edited cell. A message other than "OK" means the edit was refused: the
    ''' old value is put back and the message is shown. holdVal is cleared afterwards so it never
    ''' leaks into the next edit.
    ''' </summary>
    Private Sub fpLocations_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpLocations.EditModeOff
        Dim Msg As String = "OK"

        Msg = Input_Check(fpLocations.ActiveSheet.ActiveCell)

        If Msg <> "OK" Then
            fpLocations.ActiveSheet.ActiveCell.Value = holdVal
            MsgBox(Msg, MsgBoxStyle.Information, "Invalid Entry")
        End If

        holdVal = Nothing
    End Sub

    ''' <summary>
    ''' Returns "OK" on success or when there is nothing to save; otherwise it returns a message for
    ''' the user. The column label gives the location and the row label the attribute, and both are
    ''' passed to EditLocation. Any exception EditLocation throws becomes the returned message, so
    ''' validation errors surface as the text of the exception.
    ''' </summary>
    Private Function Input_Check(ByVal LocationCell As FarPoint.Win.Spread.Cell) As String
        Dim LocationName As String
        Dim Attribute As String
        Dim newVal As Object

        If IsNothing(LocationCell) Then
            Return "OK"
        End If

        LocationName = LocationCell.Column.Label
        Attribute = LocationCell.Row.Label
        newVal = LocationCell.Value

        ' Same type and equal value means the cell did not change, so nothing is saved.
        If TypeName(newVal) = TypeName(holdVal) Then
            If newVal = holdVal Then
                Return "OK"
            End If
        ElseIf CStr(newVal) = CStr(holdVal) Then
            Return "OK"
        End If
        If IsNothing(newVal) Then Return "This value cannot be blank."

        ' Apostrophes are refused for every attribute before EditLocation is called.
        If CStr(newVal).Contains("'") Then
            Return "This value cannot include apostrophe characters."
        End If

        'Input Check Name and Handle Special Cases
        Select Case Attribute
            Case "Location Type" : Attribute = "Location Type"
            Case "Animal Type" : Attribute = "Animal Type"
            Case "Days In Cycle" : Attribute = "Days In Cycle"
            Case "Temperature (deg. C)" : Attribute = "Temperature (deg. C)"
            Case "Temperature (deg. F)" : Attribute = "Temperature (deg. F)"
            Case "Previous Temperature (deg. C)" : Attribute = "Previous Temperature (deg. C)"
            Case "Previous Temperature (deg. F)" : Attribute = "Previous Temperature (deg. F)"
            Case "Relative Humidity (%)" : Attribute = "Relative Humidity (%)"
            Case "Previous Relative Humidity (%)" : Attribute = "Previous Relative Humidity (%)"
            Case "Wind Speed (kph)" : Attribute = "Wind Speed (kph)"
            Case "Wind Speed (mph)" : Attribute = "Wind Speed (mph)"
            Case "Previous Wind Speed (kph)" : Attribute = "Previous Wind Speed (kph)"
            Case "Previous Wind Speed (mph)" : Attribute = "Previous Wind Speed (mph)"
            Case "Hours In Sun" : Attribute = "Hours in Sun"
            Case "Previous Hours in Sun" : Attribute = "Previous Hours in Sun"
            Case "Storm Exposure?" : Attribute = "Storm Exposure?"
            Case "Minimum Night Temperature (deg. C)" : Attribute = "Minimum Night Temperature (deg. C)"
            Case "Minimum Night Temperature (deg. F)" : Attribute = "Minimum Night Temperature (deg. F)"
            Case "Hours Standing" : Attribute = "Hours Standing"
            Case "Number of Position Changes" : Attribute = "Number of Position Changes"
            Case "Flat Distance Walked (m)" : Attribute = "Flat Distance Walked (m)"
            Case "Flat Distance Walked (ft)" : Attribute = "Flat Distance Walked (ft)"
            Case "Sloped Distance Walked (m)" : Attribute = "Sloped Distance Walked (m)"
            Case "Sloped Distance Walked (ft)" : Attribute = "Sloped Distance Walked (ft)"
            Case "Mud Depth (cm)" : Attribute = "Mud Depth (cm)"
            Case "Mud Depth (in)" : Attribute = "Mud Depth (in)"
        End Select

        Try
            EditLocation(LocationName, Attribute, newVal, False)
        Catch ex As Exception
            Return ex.Message
        End Try

        ' A saved value can change a column's preferred width, so the layout is recalculated.
        ResizeLocationsForm()
        Return "OK"
    End Function

    ''' <summary>
    ''' Records the clicked cell for the right-click menu handlers. After a right-button press it
    ''' enables the rename, copy and delete items only when the click was on a location cell or a
    ''' column header. Row headers and the corner leave only Create enabled, because neither
    ''' identifies a location.
    ''' </summary>
    Private Sub fpLocations_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpLocations.CellClick
        Dim LocationName As String

        selRow = e.Row
        selCol = e.Column
        con_tsmCreateNewLocation.Enabled = True

        If rtMouseBtn Then
            If Not e.RowHeader And Not e.ColumnHeader Then
                con_tsmRenameLocation.Enabled = True
                con_tsmCopyLocation.Enabled = True
                con_tsmDeleteLocation.Enabled = True
                LocationName = fpLocations.ActiveSheet.Columns(selCol).Label
            ElseIf (e.RowHeader And Not (e.ColumnHeader)) Then
                con_tsmRenameLocation.Enabled = False
                con_tsmCopyLocation.Enabled = False
                con_tsmDeleteLocation.Enabled = False
            ElseIf (Not (e.RowHeader) And e.ColumnHeader) Then
                con_tsmRenameLocation.Enabled = True
                con_tsmCopyLocation.Enabled = True
                con_tsmDeleteLocation.Enabled = True
                LocationName = fpLocations.ActiveSheet.Columns(selCol).Label
            Else
                con_tsmRenameLocation.Enabled = False
                con_tsmCopyLocation.Enabled = False
                con_tsmDeleteLocation.Enabled = False
            End If

            ' The flag is consumed here so a later left click does not change the right-click
            ' menu.
            rtMouseBtn = False
        End If
    End Sub

    ''' <summary>
    ''' Attaches the right-click menu only after a right-button press.
    ''' </summary>
    Private Sub fpLocations_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpLocations.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
            fpLocations.ContextMenuStrip = LocationsContextMenuStrip
        End If
    End Sub

    Private Sub fpLocations_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpLocations.MouseUp
        If rtMouseBtn Then
            fpLocations.ContextMenuStrip = LocationsContextMenuStrip
        End If
    End Sub

    Private Sub tsmCloseLocations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCloseForm.Click
        Me.Close()
    End Sub

    Private Sub tsmCreateNewLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmCreateNewLocation.Click
        Location_Create()
    End Sub

    ''' <summary>
    ''' Shared by every Rename submenu item built in SetUpMenus; the item's Text is the location
    ''' name.
    ''' </summary>
    Private Sub tsmRenameLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocName As String
        LocName = CType(sender, ToolStripMenuItem).Text
        Location_Rename(LocName)
    End Sub

    Private Sub tsmCopyLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocName As String
        LocName = CType(sender, ToolStripMenuItem).Text
        Location_Copy(LocName)
    End Sub

    Private Sub tsmDeleteLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim LocName As String
        LocName = CType(sender, ToolStripMenuItem).Text
        Location_Delete(LocName)
    End Sub

    Private Sub conCreateNewLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmCreateNewLocation.Click
        Location_Create()
    End Sub

    ''' <summary>
    ''' Relies on selCol having been set by CellClick on the same right-click.
    ''' </summary>
    Private Sub conRenameLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmRenameLocation.Click
        Dim LocName As String

        LocName = fpLocations.Sheets(0).ColumnHeader.Columns(selCol).Label
        Location_Rename(LocName)
    End Sub

    Private Sub conCopyLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmCopyLocation.Click
        Dim LocName As String
        LocName = fpLocations.Sheets(0).ColumnHeader.Columns(selCol).Label
        Location_Copy(LocName)
    End Sub

    ''' <summary>
    ''' Uses the column picked by the last CellClick; Location_Delete then moves selCol one column
    ''' left.
    ''' </summary>
    Private Sub conDeleteLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmDeleteLocation.Click
        Dim LocName As String

        LocName = fpLocations.Sheets(0).ColumnHeader.Columns(selCol).Label
        Location_Delete(LocName)
    End Sub

    ''' <summary>
    ''' Clears the shared LocationsForm reference once this dialog is closed; any exception from
    ''' that assignment is ignored.
    ''' </summary>
    Private Sub frmLocations_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            LocationsForm = Nothing
        Catch ex As Exception
        End Try
    End Sub

End Class
