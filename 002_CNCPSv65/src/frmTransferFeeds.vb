''' <summary>
''' Lets the user browse, filter and search two feed libraries and collect feeds for transfer. SetUp
''' fills the feed-type filter and calls SetUpFeedLibrariesSpread, which rebuilds the grid. It does
''' this by calling SetUpFLSheet once per library sheet, and that method queries the library's Feeds
''' table and writes one check-box row per feed. Ticking a row or clicking the check column header
''' goes through SelectLibraryFeed and DeSelectLibraryFeed. These keep selFeeds, the FeedInfo list
''' that the transfer buttons hand to OpCenter, in step with the "Name-Source-SourceID" lines in
''' lstSelectedFeeds. The UFL sheet also offers copy and delete through a right-click menu, which
''' acts on the row that CellClick last remembered.
''' </summary>
Public Class frmTransferFeeds
    Private holdVal As Object
    ''' <summary>
    ''' True while SetUp runs, so that the filter and search handlers skip the grid rebuild that
    ''' would otherwise be triggered by setting their initial values.
    ''' </summary>
    Private SettingUp As Boolean
    ''' <summary>
    ''' Row and column of the last clicked cell, stored by CellClick; the Copy Feed and Delete Feed
    ''' menu handlers read the feed from selRow because the menu itself carries no cell position.
    ''' </summary>
    Private selRow As Integer
    Private selCol As Integer
    Private rtMouseBtn As Boolean = False 'To keep track if right button is clicked
    ''' <summary>
    ''' The FeedInfo records queued for transfer, with no duplicate Source, SourceID and Name
    ''' triple; it is created in SetUp and only cleared by the Clear Selected Feeds button.
    ''' </summary>
    Private selFeeds As ArrayList
    Private FLsCheckState As ArrayList
    ''' <summary>
    ''' Index of the library sheet to show after a rebuild; the filter handlers save the active
    ''' sheet here before rebuilding so the user stays on the same library.
    ''' </summary>
    Private selectedSheet As Integer = 0
    Private noWrap As New FarPoint.Win.Spread.CellType.GeneralCellType
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUp()
    End Sub
    ''' <summary>
    ''' Must run before any selection handler fires, because it creates selFeeds; it is called from
    ''' the constructor right after InitializeComponent.
    ''' </summary>
    Public Sub SetUp()
        SettingUp = True
        txtSearchFor.Text = ""

        ' The first entry, "ALL", is compared as text in SetUpFLSheet to drop the FeedType
        ' condition from the query; any other entry is passed as the FeedType parameter exactly as
        ' written here.
        cboFeedType.Items.Clear()
        With cboFeedType.Items
            .Add("ALL")
            .Add("Additive")
            .Add("Amino Acid")
            .Add("Animal Protein")
            .Add("Commercial Fat")
            .Add("Commercial Min/Vit")
            .Add("Commercial Protein")
            .Add("Energy")
            .Add("Fat")
            .Add("Grain Type Forage")
            .Add("Hay Crop Forage")
            .Add("Min/Vit")
            .Add("Plant Protein")
            .Add("Calf Liquid Feed")
            .Add("Tropical Energy")
            .Add("Tropical Grain Forage")
            .Add("Tropical Hay Crop Forage")
            .Add("Tropical Protein")
            .Add("Composite")

        End With

        ' Setting the index raises SelectedIndexChanged, and the handler sees SettingUp as True
        ' and returns, so the grid is built only once, by the call below.
        cboFeedType.SelectedIndex = 0
        MainForm.StartProgress("Setting Up Transfer Feeds")

        SetUpFeedLibrariesSpread()

        lstSelectedFeeds.Items.Clear()
        selFeeds = New ArrayList
        SettingUp = False
        MainForm.EndProgress("")
    End Sub
    ''' <summary>
    ''' Rebuilds the whole grid from the databases: sheet 0 is always the user feed library, named
    ''' "UFL", and sheet 1 is the standard library. Every row comes back unchecked, while selFeeds
    ''' and lstSelectedFeeds are left untouched, so selections made before a filter change stay
    ''' queued for transfer even though their boxes show empty.
    ''' </summary>
    Public Sub SetUpFeedLibrariesSpread()
        Dim FL As Integer
        Dim c As Integer
        Dim Col As FarPoint.Win.Spread.Column
        With fpFeedLibraries
            ' Reset clears all sheets and settings, so the display options are set again right
            ' after it and the sheets are recreated below.
            .Reset()
            .Sheets(0).RowHeader.Visible = False
            .Sheets(0).ColumnHeader.Visible = False
            .Font = Settings.ProgramFont
            .EditModeReplace() = True
            .EditModePermanent = True
            .TabStripInsertTab = False
        End With

        noWrap.WordWrap = False
        MainForm.UpdateProgressMsg("Setting Up Transfer Feeds - UFL")
        With fpFeedLibraries
            ' Dropping to zero sheets first discards any sheet left from an earlier build before
            ' the two fresh ones are made.
            .Sheets.Count = 0

            .Sheets.Count = 2
            ' The names given here are the keys that SetUpFLSheet, SelectLibraryFeed and
            ' ViewFeedInfo match on to choose a database path, and that CellClick uses to allow
            ' copy and delete only on "UFL".
            SetUpFLSheet("UFL", .Sheets(0))
            MainForm.IncrementProgress(10)
            SetUpFLSheet("CNCPS Feed Library", .Sheets(1))
            MainForm.IncrementProgress(20)
        End With

        FL = 0
        MainForm.UpdateProgressMsg("Setting Up Transfer Feeds")
        With fpFeedLibraries
            .ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.Always
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.AsNeeded
            ' Sort is enabled on columns 1 to 4 of each sheet, and the rows are then sorted
            ' ascending by column 3, the Source ID column, with the sort indicator shown.
            For FL = 0 To .Sheets.Count - 1
                For c = 1 To 4
                    .Sheets(FL).SetColumnAllowAutoSort(c, True)
                    Col = .Sheets(FL).Columns(c)
                    Col.AllowAutoSort = True
                Next
                .Sheets(FL).SortRows(3, True, True)
            Next
            ' Restores the sheet saved by the filter handlers; on first setup selectedSheet is 0,
            ' so the user library opens first.
            .ActiveSheetIndex = selectedSheet
        End With
        MainForm.EndProgress("")
    End Sub

    ''' <summary>
    ''' Changing the feed type rebuilds both sheets with the new filter, keeping whichever library
    ''' sheet was active.
    ''' </summary>
    Private Sub cboFeedType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFeedType.SelectedIndexChanged
        If SettingUp Then
            Exit Sub
        Else
            selectedSheet = fpFeedLibraries.ActiveSheetIndex

            SetUpFeedLibrariesSpread()
        End If
    End Sub

    ''' <summary>
    ''' The search runs only when Enter is pressed, not on each keystroke, because each run rebuilds
    ''' both sheets from the databases.
    ''' </summary>
    Private Sub txtSearchFor_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchFor.KeyDown
        If SettingUp Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            selectedSheet = fpFeedLibraries.ActiveSheetIndex

            SetUpFeedLibrariesSpread()
        End If
    End Sub
    ''' <summary>
    ''' Fills one sheet with the feeds of the library named by FLName. Only "UFL" and "CNCPS Feed
    ''' Library" map to a database path; any other name leaves the path empty. The current text of
    ''' txtSearchFor and cboFeedType controls which rows are read.
    ''' </summary>
    Public Sub SetUpFLSheet(ByVal FLName As String, ByVal Sheet As FarPoint.Win.Spread.SheetView)

        Dim FeedName As String
        Dim SourceID As String
        Dim Source As String
        Dim FeedType As String
        Dim BasePrice As String
        Dim SourceIDs As New ArrayList
        Dim Sources As New ArrayList
        Dim FeedNames As New ArrayList
        Dim FeedTypes As New ArrayList
        Dim BasePrices As New ArrayList
        Dim ComboFeeds As New ArrayList
        Dim FeedLibraryPathName As String = ""
        Dim fpRow As Integer
        Dim k As Integer
        Dim i As Integer
        Dim thisFeedLibraryIndex As Integer = -1
        Dim minWidth As Integer
        Dim colCount As Integer
        Dim AnID As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim connetionString As String
        Dim FeedConnection As System.Data.OleDb.OleDbConnection
        Dim line As String
        Dim SQLstring As String
        Dim FeedCommand As System.Data.OleDb.OleDbCommand
        Dim FeedReader As System.Data.OleDb.OleDbDataReader
        Dim HoldColumn As Integer
        Dim noWrap As New FarPoint.Win.Spread.CellType.GeneralCellType

        With noWrap
            .WordWrap = False
        End With

        Select Case FLName
            Case "UFL"
                FeedLibraryPathName = UserFeedLibPathName
            Case "CNCPS Feed Library"
                FeedLibraryPathName = CNCPSFeedLibPathName
        End Select
        With Sheet
            .SheetName = FLName
            .RowHeader.Visible = False
            .ColumnHeader.Visible = True

            .RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
            .SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke

            .AlternatingRows(0).BackColor = Settings.OddRowColor
            .AlternatingRows(1).BackColor = Settings.EvenRowColor

            .GrayAreaBackColor = System.Drawing.Color.White
            .Rows.Count = 0

            ' Six columns in fixed order: 0 the check box, 1 Feed Name, 2 Source, 3 Source ID, 4
            ' Feed Type, 5 Base Price. Every handler in this form reads cells by these indexes.
            .Columns.Count = 6
            ' The sheet starts with 10000 rows so that filling rarely needs to add any; the count
            ' is trimmed after the data is written.
            .Rows.Count = 10000
            .ColumnHeader.Columns(0).Label = "  "
            .ColumnHeader.Columns(1).Label = "Feed Name"
            .ColumnHeader.Columns(2).Label = "Source"
            .ColumnHeader.Columns(3).Label = "Source ID"
            .ColumnHeader.Columns(4).Label = "Feed Type"
            ' The price header follows the unit system, per metric ton or per ton, to match the
            ' per-ton conversion applied to each price cell below.
            If Settings.Metric Then
                .ColumnHeader.Columns(5).Label = "Base Price (" & Settings.CurrencyUnits & "/MT)"
            Else
                .ColumnHeader.Columns(5).Label = "Base Price (" & Settings.CurrencyUnits & "/Ton)"
            End If
            'Force initiall sort order (ASC) & set cell type
            For colCount = 0 To 5
                .Columns(colCount).ShowSortIndicator = False
                .Columns(colCount).AllowAutoSort = True
                .Columns(colCount).CellType = noWrap
            Next
        End With

        ' Opens the selected library's database with the shared feed library password; the
        ' connection stays open until all rows have been read and written.
        connetionString = DatabaseOperations.DB_Provider & "Data Source=" & FeedLibraryPathName & ";" & "Jet OLEDB:Database Password='" & FeedLibrariesPwd & "'"
        FeedConnection = New System.Data.OleDb.OleDbConnection(connetionString)
        FeedConnection.Open()

        ' Four query shapes cover search text empty or not and feed type "ALL" or a specific type.
        ' The trimmed text decides only whether a search is done; the untrimmed text goes into the
        ' pattern.
        If Trim(txtSearchFor.Text) = "" Then

            If cboFeedType.Text = "ALL" Then
                SQLstring = "SELECT Source, SourceID, FeedName, FeedType, BasePrice FROM Feeds"
            Else
                SQLstring = "SELECT Source, SourceID, FeedName, FeedType, BasePrice FROM Feeds WHERE FeedType = ?"
            End If
        Else
            If cboFeedType.Text = "ALL" Then
                SQLstring = "SELECT Source, SourceID, FeedName, FeedType, BasePrice FROM Feeds" & _
                            " WHERE ((FeedName LIKE ?) OR (SourceID LIKE ?))"
            Else
                SQLstring = "SELECT Source, SourceID, FeedName, FeedType, BasePrice FROM Feeds" & _
                            " WHERE FeedType = ? " & _
                            " AND ((FeedName LIKE ?) OR (SourceID LIKE ?))"
            End If
        End If

        ' OleDb binds "?" placeholders by position, not by name, so parameters must be added in
        ' the order they appear in SQL: FeedType first, then the FeedName pattern, then the
        ' SourceID pattern.
        FeedCommand = New System.Data.OleDb.OleDbCommand(SQLstring, FeedConnection)
        If cboFeedType.Text <> "ALL" Then
            FeedCommand.Parameters.AddWithValue("@FeedType", cboFeedType.Text)
        End If
        If Trim(txtSearchFor.Text) <> "" Then
            ' Wrapping the text in "%" makes LIKE match it anywhere. For example, searching "corn"
            ' becomes "%corn%" and matches any feed whose name or source ID contains corn.
            FeedCommand.Parameters.AddWithValue("@FeedName", "%" & txtSearchFor.Text & "%")
            FeedCommand.Parameters.AddWithValue("@SourceID", "%" & txtSearchFor.Text & "%")
        End If

        ' A query failure is rethrown as an ApplicationException whose message starts with "Load
        ' Feeds Error:" and carries the provider's message.
        Try
            FeedReader = FeedCommand.ExecuteReader
        Catch ex As Exception
            FeedConnection.Close()
            Throw New ApplicationException("Load Feeds Error:  " & ex.Message)
        End Try

        ' One two-state check box cell type is shared by every row's column 0, so each tick cell
        ' holds only True or False.
        AnID = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        AnID.ThreeState = False

        Try
        Do While FeedReader.Read
            Source = CStr(FeedReader("Source"))
            SourceID = CStr(FeedReader("SourceID"))
            FeedName = CStr(FeedReader("FeedName"))
            FeedType = CStr(FeedReader("FeedType"))
            ' A missing base price is shown as 0 rather than left empty. The price is kept as text
            ' here and converted back with CSng when the cell is written.
            If IsDBNull(FeedReader("BasePrice")) Then
                BasePrice = CStr(0)
            Else
                BasePrice = CStr(CSng(FeedReader("BasePrice")))
            End If

            line = FeedName & "-" & Source & "-" & SourceID
            Sources.Add(Source)
            SourceIDs.Add(SourceID)
            FeedNames.Add(FeedName)
            FeedTypes.Add(FeedType)
            BasePrices.Add(BasePrice)
            ComboFeeds.Add(line)
        Loop
        Catch
            FeedReader.Close()
            FeedConnection.Close()
            Throw
        End Try

        FeedReader.Close()
        FeedCommand.Dispose()
        FeedReader = Nothing
        FeedCommand = Nothing
        'Now add values to spreadsheet
        fpRow = -1
        ' Rows are written from index 0 in reader order; fpRow ends as the last index written, so
        ' fpRow + 1 is the number of feeds found.
        If Sources.Count > 0 Then
            For i = 0 To Sources.Count - 1
                With Sheet
                    ' A row is inserted only once the next index would pass the current row count,
                    ' which with 10000 starting rows happens only for very large libraries.
                    If .Rows.Count <= fpRow + 1 Then
                        .Rows.Add(fpRow, 1)
                    End If
                    fpRow += 1
                    ' Only the check box cell is unlocked, so the user can tick a feed but cannot
                    ' edit its name, source, type or price.
                    .Cells(fpRow, 0).CellType = AnID
                    .Cells(fpRow, 0).Value = False
                    .Cells(fpRow, 0).Locked = False
                    .Cells(fpRow, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Cells(fpRow, 1).Value = FeedNames.Item(i)
                    .Cells(fpRow, 1).Locked = True
                    .Cells(fpRow, 2).Value = Sources.Item(i)
                    .Cells(fpRow, 2).Locked = True
                    .Cells(fpRow, 3).Value = SourceIDs.Item(i)
                    .Cells(fpRow, 3).Locked = True
                    .Cells(fpRow, 4).Value = FeedTypes.Item(i)
                    .Cells(fpRow, 4).Locked = True
                    .Cells(fpRow, 5).CellType = Decimal2Cell
                    ' The price cell uses the two-decimal cell type and shows the stored base
                    ' price after ConversionFunctions.DisplayPerTon, in the unit named in the
                    ' column header.
                    .Cells(fpRow, 5).Value = ConversionFunctions.DisplayPerTon(CSng(BasePrices.Item(i)))
                    .Cells(fpRow, 5).Locked = True
                End With
            Next
        Else
            ' With no matching feeds every column is locked, so the empty grid cannot be ticked or
            ' edited.
            With Sheet
                For colCount = 0 To .Columns.Count - 1
                    .Columns(colCount).Locked = True
                Next
            End With
        End If

        FeedConnection.Close()

        With Sheet
            ' Single selection means one cell at a time is selected; several feeds are chosen with
            ' the check boxes, not with the selection.
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single

            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Cells(0, 0, .Rows.Count - 1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Cells(0, 1, .Rows.Count - 1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            .Cells(0, 2, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            ' Widths start from each column's preferred width scaled up, 1.1 times for the check
            ' column, 2 times for columns 1 to 4 and 1.3 times for the price, and are capped
            ' against the control width further down.
            .Columns(0).Width = 1.1 * Sheet.Columns(0).GetPreferredWidth
            minWidth = CInt(.Columns(0).Width)
            For colCount = 1 To .Columns.Count - 2 'Dont add last column yet
                .Columns(colCount).Width = 2 * Sheet.Columns(colCount).GetPreferredWidth
                minWidth = CInt(minWidth + .Columns(colCount).Width)
            Next
            .Columns(5).Width = 1.3 * Sheet.Columns(5).GetPreferredWidth


            minWidth = CInt(minWidth + .Columns(5).Width) 'Add last column...set min col width

            ' When no feed matched, the name column is widened to half the control so the empty
            ' sheet still shows a sizeable column.
            If fpRow + 1 = 0 Then .Columns(1).Width = 0.5 * fpFeedLibraries.Width

            ' The row count ends at the number of feeds found, but never below 25, so a short list
            ' still fills the grid; for example 7 feeds leave 25 rows and 300 feeds leave 300.
            If fpRow + 1 < 25 Then
                .Rows.Count = 25
            Else
                .Rows.Count = fpRow + 1
            End If

            ' The check column is excluded from auto sort, so only the five data columns can be
            ' sorted by clicking their headers.
            .SetColumnAllowAutoSort(0, False)
            For HoldColumn = 1 To 5
                .SetColumnAllowAutoSort(HoldColumn, True)
            Next HoldColumn

            ' Caps each column at a share of the control width; for a control 1400 pixels wide,
            ' column 0 is held to 70, column 1 to 420, columns 2, 4 and 5 to 210 and column 3 to
            ' 280.
            If .Columns(0).Width > 0.05 * fpFeedLibraries.Width Then
                .Columns(0).Width = 0.05 * fpFeedLibraries.Width
            End If
            If .Columns(1).Width > 0.3 * fpFeedLibraries.Width Then
                .Columns(1).Width = 0.3 * fpFeedLibraries.Width
            End If
            If .Columns(2).Width > 0.15 * fpFeedLibraries.Width Then
                .Columns(2).Width = 0.15 * fpFeedLibraries.Width
            End If
            If .Columns(3).Width > 0.2 * fpFeedLibraries.Width Then
                .Columns(3).Width = 0.2 * fpFeedLibraries.Width
            End If
            If .Columns(4).Width > 0.15 * fpFeedLibraries.Width Then
                .Columns(4).Width = 0.15 * fpFeedLibraries.Width
            End If
            If .Columns(5).Width > 0.15 * fpFeedLibraries.Width Then
                .Columns(5).Width = 0.15 * fpFeedLibraries.Width
            End If

        End With

        ' "UFL" is always sheet 0 as built by SetUpFeedLibrariesSpread; any other library is found
        ' by sheet name, and if none matches the index stays -1 and the last column is not
        ' extended.
        If FLName = "UFL" Then
            thisFeedLibraryIndex = 0
        Else
            For k = 0 To fpFeedLibraries.Sheets.Count - 1
                If fpFeedLibraries.Sheets(k).SheetName = FLName Then
                    thisFeedLibraryIndex = k
                    Exit For
                End If
            Next
        End If


        If thisFeedLibraryIndex >= 0 Then
            FormFunctions.ExtendLastColumn(fpFeedLibraries, thisFeedLibraryIndex)
        End If

    End Sub
    ''' <summary>
    ''' Queues one feed for transfer. The FeedInfo carries the database path and password of the
    ''' library it came from, so a later transfer reads the feed from the right file. For example,
    ''' name "Corn Silage", source "Lab" and ID "A1" give the list line "Corn Silage-Lab-A1".
    ''' </summary>
    Public Sub SelectLibraryFeed(ByVal Library As String, ByVal Source As String, ByVal SourceID As String, ByVal Name As String)
        Dim FeedToAdd As FeedInfo
        Dim dataline As String
        FeedToAdd.Name = Name
        FeedToAdd.Source = Source
        FeedToAdd.SourceID = SourceID

        dataline = Name & "-" & Source & "-" & SourceID

        ' A library name other than the two known ones leaves the path and password fields unset.
        Select Case Library
            Case "UFL" '"User Feed Library"
                FeedToAdd.FeedLibraryPathName = UserFeedLibPathName
                FeedToAdd.FeedLibraryPassword = FeedLibrariesPwd
            Case "CNCPS Feed Library" 'Default
                FeedToAdd.FeedLibraryPathName = CNCPSFeedLibPathName
                FeedToAdd.FeedLibraryPassword = FeedLibrariesPwd
        End Select
        ' The list box avoids showing the same line twice, and selFeeds is checked below for the
        ' same feed, so ticking a row again has no effect.
        If Not lstSelectedFeeds.Items.Contains(dataline) Then lstSelectedFeeds.Items.Add(dataline)

        Dim selectedFound As Boolean = False
        If selFeeds.Count > 0 Then
            Dim i As Integer
            Dim Feed As FeedInfo
            For i = 0 To selFeeds.Count - 1
                Feed = DirectCast(selFeeds(i), FeedInfo)
                ' The match uses Source, SourceID and Name but not the library, so when the same
                ' triple appears in both libraries only the first one ticked is queued, with that
                ' library's path.
                If Feed.Source = Source And Feed.SourceID = SourceID And Feed.Name = Name Then
                    selectedFound = True
                    Exit For
                End If
            Next
        End If

        If Not selectedFound Then selFeeds.Add(FeedToAdd)

    End Sub
    ''' <summary>
    ''' Reverses SelectLibraryFeed by removing the matching list line and the first selFeeds entry
    ''' with the same Source, SourceID and Name; a feed that was never queued leaves both unchanged.
    ''' </summary>
    Public Sub DeSelectLibraryFeed(ByVal Source As String, ByVal SourceID As String, ByVal Name As String)

        Dim dataline As String
        dataline = Name & "-" & Source & "-" & SourceID

        If lstSelectedFeeds.Items.Contains(dataline) Then lstSelectedFeeds.Items.Remove(dataline)
        If selFeeds.Count > 0 Then
            Dim i As Integer
            Dim afeed As FeedInfo
            For i = 0 To selFeeds.Count - 1
                afeed = DirectCast(selFeeds(i), FeedInfo)
                If afeed.Source = Source And afeed.SourceID = SourceID And afeed.Name = Name Then
                    ' Leaving the loop right after RemoveAt matters, because removal shifts later
                    ' items down while the loop bound was fixed at the starting count.
                    selFeeds.RemoveAt(i)
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Shows a message box with a nutrient summary for one feed. It loads the feed from the
    ''' library's database through DatabaseOperations.GetFeedFromFeedLibrary and picks which fields
    ''' to list from the result's type and feed type.
    ''' </summary>
    Public Sub ViewFeedInfo(ByVal Library As String, ByVal Source As String, ByVal SourceID As String, ByVal Name As String)
        Dim alItem As FeedInfo
        Dim feed As CNCPS_Class_Library.clsFeed
        Dim Acetic, Butyric, NDF, KP, P, non, Lignin, Propionic, lactic As String
        Dim Ash, CHO_B3_kd, SP, NPN As String
        Dim ADIP, NDIP, NFC, Sugar As String
        Dim Starch, SolFiber As String
        Dim peNDF, Ca As String
        Dim Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, Iod As String
        Dim VitA, VitD, VitE As String
        Dim FeedID As String = OpCenter.GetFeedID(Name, Source, SourceID)
        Dim FeedType As String
        Dim DM As String
        Dim CP As String
        Dim EE As String
        Dim Conc As String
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
        Dim Forage As String
        Dim composite As CNCPS_Class_Library.clsComposite
        Dim FeedFromLibrary As Object
        Dim FeedBoolean As Boolean = False
        feed = Nothing
        composite = Nothing

        ' A FeedID of "--" ends the method without reading the library or showing a message.
        If FeedID = "--" Then Exit Sub

        alItem.Source = Source
        alItem.SourceID = SourceID
        alItem.Name = Name

        Dim Msg2 As String
        Select Case Library
            Case "UFL"
                alItem.FeedLibraryPathName = UserFeedLibPathName
                alItem.FeedLibraryPassword = FeedLibrariesPwd
            Case "CNCPS Feed Library"
                alItem.FeedLibraryPathName = CNCPSFeedLibPathName
                alItem.FeedLibraryPassword = FeedLibrariesPwd
        End Select

        ' Load errors are rethrown as an ApplicationException carrying only the original message.
        Try
            FeedFromLibrary = DatabaseOperations.GetFeedFromFeedLibrary(alItem.FeedLibraryPathName, alItem.FeedLibraryPassword, Source, SourceID, Name)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try


        ' The loaded object is either a single feed or a composite; it is copied through the
        ' class's own constructor, and FeedBoolean records which one was found so the message is
        ' built from the right object.
        If TypeOf FeedFromLibrary Is CNCPS_Class_Library.clsFeed Then
            feed = New CNCPS_Class_Library.clsFeed(DirectCast(FeedFromLibrary, CNCPS_Class_Library.clsFeed))
            FeedBoolean = False
        ElseIf TypeOf FeedFromLibrary Is CNCPS_Class_Library.clsComposite Then
            composite = New CNCPS_Class_Library.clsComposite(DirectCast(FeedFromLibrary, CNCPS_Class_Library.clsComposite))
            FeedBoolean = True
        End If


        ' The message opens with the feed ID and a blank line, then one "Label:  value" line per
        ' field.
        Msg2 = FeedID & vbCrLf & vbCrLf

        If FeedBoolean = False Then

            ' Mineral and vitamin feeds show only minerals and vitamins, amino acid feeds only
            ' amino acids, additives only monensin; every other feed type gets the full
            ' composition list.
            Select Case feed.FeedType
                Case "Min/Vit", "Commercial Min/Vit", "Commerical Min/Vit"
                    If FeedBoolean = False Then
                        FeedType = "Feed Type:  " & feed.FeedType
                        Ca = "Ca:  " & CStr(feed.Ca)
                        P = "P:  " & CStr(feed.P)
                        Mg = "Mg:  " & CStr(feed.Mg)
                        K = "K:  " & CStr(feed.K)
                        S = "S:  " & CStr(feed.S)
                        Na = "Na:  " & CStr(feed.Na)
                        Cl = "Cl:  " & CStr(feed.Cl)
                        Fe = "Fe:  " & CStr(feed.Fe)
                        Zn = "Zn:  " & CStr(feed.Zn)
                        Cu = "Cu:  " & CStr(feed.Cu)
                        Mn = "Mn:  " & CStr(feed.Mn)
                        Se = "Se:  " & CStr(feed.Se)
                        Co = "Co:  " & CStr(feed.Co)
                        Iod = "I:  " & CStr(feed.I)
                        VitA = "Vit-A:  " & CStr(feed.VitA)
                        VitD = "Vit-D:  " & CStr(feed.VitD)
                        VitE = "Vit-E:  " & CStr(feed.VitE)
                    Else
                        FeedType = "Feed Type:  Composite"
                        Ca = "Ca:  " & CStr(composite.Ca)
                        P = "P:  " & CStr(composite.P)
                        Mg = "Mg:  " & CStr(composite.Mg)
                        K = "K:  " & CStr(composite.K)
                        S = "S:  " & CStr(composite.S)
                        Na = "Na:  " & CStr(composite.Na)
                        Cl = "Cl:  " & CStr(composite.Cl)
                        Fe = "Fe:  " & CStr(composite.Fe)
                        Zn = "Zn:  " & CStr(composite.Zn)
                        Cu = "Cu:  " & CStr(composite.Cu)
                        Mn = "Mn:  " & CStr(composite.Mn)
                        Se = "Se:  " & CStr(composite.Se)
                        Co = "Co:  " & CStr(composite.Co)
                        Iod = "I:  " & CStr(composite.I)
                        VitA = "Vit-A:  " & CStr(composite.VitA)
                        VitD = "Vit-D:  " & CStr(composite.VitD)
                        VitE = "Vit-E:  " & CStr(composite.VitE)
                    End If

                    Msg2 = Msg2 & FeedType & vbCrLf
                    Msg2 = Msg2 & Ca & vbCrLf
                    Msg2 = Msg2 & P & vbCrLf
                    Msg2 = Msg2 & Mg & vbCrLf
                    Msg2 = Msg2 & K & vbCrLf
                    Msg2 = Msg2 & S & vbCrLf
                    Msg2 = Msg2 & Na & vbCrLf
                    Msg2 = Msg2 & Cl & vbCrLf
                    Msg2 = Msg2 & Fe & vbCrLf
                    Msg2 = Msg2 & Zn & vbCrLf
                    Msg2 = Msg2 & Cu & vbCrLf
                    Msg2 = Msg2 & Mn & vbCrLf
                    Msg2 = Msg2 & Se & vbCrLf
                    Msg2 = Msg2 & Co & vbCrLf
                    Msg2 = Msg2 & Iod & vbCrLf
                    Msg2 = Msg2 & VitA & vbCrLf
                    Msg2 = Msg2 & VitD & vbCrLf
                    Msg2 = Msg2 & VitE & vbCrLf

                Case "Amino Acid"
                    If FeedBoolean = False Then
                        FeedType = "Feed Type:  " & feed.FeedType
                        Met = "Met:  " & CStr(feed.Met)
                        Lys = "Lys:  " & CStr(feed.Lys)
                        Arg = "Arg:  " & CStr(feed.Arg)
                        Thr = "Thr:  " & CStr(feed.Thr)
                        Leu = "Leu:  " & CStr(feed.Leu)
                        Ile = "Ile:  " & CStr(feed.Ile)
                        Val = "Val:  " & CStr(feed.Val)
                        His = "His:  " & CStr(feed.His)
                        Phe = "Phe:  " & CStr(feed.Phe)
                        Trp = "Trp:  " & CStr(feed.Trp)
                    Else
                        FeedType = "Feed Type:  Composite"
                        Met = "Met:  " & CStr(composite.Met)
                        Lys = "Lys:  " & CStr(composite.Lys)
                        Arg = "Arg:  " & CStr(composite.Arg)
                        Thr = "Thr:  " & CStr(composite.Thr)
                        Leu = "Leu:  " & CStr(composite.Leu)
                        Ile = "Ile:  " & CStr(composite.Ile)
                        Val = "Val:  " & CStr(composite.Val)
                        His = "His:  " & CStr(composite.His)
                        Phe = "Phe:  " & CStr(composite.Phe)
                        Trp = "Trp:  " & CStr(composite.Trp)
                    End If
                    Msg2 = Msg2 & FeedType & vbCrLf
                    Msg2 = Msg2 & Met & vbCrLf
                    Msg2 = Msg2 & Lys & vbCrLf
                    Msg2 = Msg2 & Arg & vbCrLf
                    Msg2 = Msg2 & Thr & vbCrLf
                    Msg2 = Msg2 & Leu & vbCrLf
                    Msg2 = Msg2 & Ile & vbCrLf
                    Msg2 = Msg2 & Val & vbCrLf
                    Msg2 = Msg2 & His & vbCrLf
                    Msg2 = Msg2 & Phe & vbCrLf
                    Msg2 = Msg2 & Trp & vbCrLf

                Case "Additive"
                    If FeedBoolean = False Then
                        FeedType = "Feed Type:  " & feed.FeedType
                        Monensin = "Monensin:  " & CStr(feed.Monensin)
                    Else
                        FeedType = "Feed Type:  Composite"
                        Monensin = "Monensin:  " & CStr(composite.Monensin)
                    End If

                    Msg2 = Msg2 & FeedType & vbCrLf
                    Msg2 = Msg2 & Monensin & vbCrLf

                ' Every feed type not named above falls here and gets the full list, from dry
                ' matter and protein fractions through organic acids, carbohydrates and fiber to
                ' lignin and ash.
                Case Else
                    FeedType = "Feed Type:  " & feed.FeedType
                    DM = "DM:  " & CStr(feed.DM)
                    Conc = "Conc:  " & CStr(feed.Conc)
                    Forage = "Forage:  " & CStr(feed.Forage)
                    CP = "CP:  " & CStr(feed.CP)
                    SP = "SP:  " & CStr(feed.SP)
                    EE = "Ether Extract:  " & CStr(feed.EE)
                    CHO_B3_kd = "CHO-B3 kd:  " & CStr(feed.CHO_B3_kd)
                    NPN = "NPN:  " & CStr(feed.NPN)
                    ADIP = "ADIP:  " & CStr(feed.ADIP)
                    NDIP = "NDIP:  " & CStr(feed.NDIP)
                    NFC = "NFC:  " & CStr(feed.NFC)
                    Acetic = "Acetic:  " & CStr(feed.Acetic)
                    Propionic = "Propionic:  " & CStr(feed.Propionic)
                    Butyric = "Butyric:  " & CStr(feed.Butyric)
                    lactic = "Lactic:  " & CStr(feed.Lactic)
                    non = "Other OAs:  " & CStr(feed.OtherOas)
                    Sugar = "Sugar:  " & CStr(feed.Sugar)
                    Starch = "Starch:  " & CStr(feed.Starch)
                    SolFiber = "SolFiber:  " & CStr(feed.SolFiber)
                    peNDF = "ADF:  " & CStr(feed.ADF)
                    NDF = "NDF:  " & CStr(feed.NDF)
                    KP = "pef:  " & CStr(feed.peNDF)
                    Lignin = "Lignin:  " & CStr(feed.Lignin)
                    Ash = "Ash:  " & CStr(feed.Ash)

                    Msg2 = Msg2 & FeedType & vbCrLf
                    Msg2 = Msg2 & DM & vbCrLf
                    Msg2 = Msg2 & Conc & vbCrLf
                    Msg2 = Msg2 & Forage & vbCrLf
                    Msg2 = Msg2 & CP & vbCrLf
                    Msg2 = Msg2 & SP & vbCrLf
                    Msg2 = Msg2 & EE & vbCrLf
                    Msg2 = Msg2 & CHO_B3_kd & vbCrLf
                    Msg2 = Msg2 & NPN & vbCrLf
                    Msg2 = Msg2 & ADIP & vbCrLf
                    Msg2 = Msg2 & NDIP & vbCrLf
                    Msg2 = Msg2 & NFC & vbCrLf
                    Msg2 = Msg2 & Acetic & vbCrLf
                    Msg2 = Msg2 & Propionic & vbCrLf
                    Msg2 = Msg2 & Butyric & vbCrLf
                    Msg2 = Msg2 & lactic & vbCrLf
                    Msg2 = Msg2 & non & vbCrLf
                    Msg2 = Msg2 & Sugar & vbCrLf
                    Msg2 = Msg2 & Starch & vbCrLf
                    Msg2 = Msg2 & SolFiber & vbCrLf
                    Msg2 = Msg2 & peNDF & vbCrLf
                    Msg2 = Msg2 & NDF & vbCrLf
                    Msg2 = Msg2 & KP & vbCrLf
                    Msg2 = Msg2 & Lignin & vbCrLf
                    Msg2 = Msg2 & Ash & vbCrLf

            End Select
        Else
            ' Composites always get the full composition list whatever their ingredients, and the
            ' CHO-B3 rate is shown as N/A instead of a value.
            FeedType = "Feed Type:  Composite"
            DM = "DM:  " & CStr(composite.DM)
            Conc = "Conc:  " & CStr(composite.Conc)
            Forage = "Forage:  " & CStr(composite.Forage)
            CP = "CP:  " & CStr(composite.CP)
            SP = "SP:  " & CStr(composite.SP)
            EE = "Ether Extract:  " & CStr(composite.EE)
            CHO_B3_kd = "CHO-B3 kd:  N/A"
            NPN = "NPN:  " & CStr(composite.NPN)
            ADIP = "ADIP:  " & CStr(composite.ADIP)
            NDIP = "NDIP:  " & CStr(composite.NDIP)
            NFC = "NFC:  " & CStr(composite.NFC)
            Acetic = "Acetic:  " & CStr(composite.Acetic)
            Propionic = "Propionic:  " & CStr(composite.Propionic)
            Butyric = "Butyric:  " & CStr(composite.Butyric)
            lactic = "Lactic:  " & CStr(composite.Lactic)
            non = "Other OAs:  " & CStr(composite.OtherOas)
            Sugar = "Sugar:  " & CStr(composite.Sugar)
            Starch = "Starch:  " & CStr(composite.Starch)
            SolFiber = "SolFiber:  " & CStr(composite.SolFiber)
            peNDF = "ADF:  " & CStr(composite.ADF)
            NDF = "NDF:  " & CStr(composite.NDF)
            KP = "pef:  " & CStr(composite.peNDF)
            Lignin = "Lignin:  " & CStr(composite.Lignin)
            Ash = "Ash:  " & CStr(composite.Ash)
            Msg2 = Msg2 & FeedType & vbCrLf
            Msg2 = Msg2 & DM & vbCrLf
            Msg2 = Msg2 & Conc & vbCrLf
            Msg2 = Msg2 & Forage & vbCrLf
            Msg2 = Msg2 & CP & vbCrLf
            Msg2 = Msg2 & SP & vbCrLf
            Msg2 = Msg2 & EE & vbCrLf
            Msg2 = Msg2 & CHO_B3_kd & vbCrLf
            Msg2 = Msg2 & NPN & vbCrLf
            Msg2 = Msg2 & ADIP & vbCrLf
            Msg2 = Msg2 & NDIP & vbCrLf
            Msg2 = Msg2 & NFC & vbCrLf
            Msg2 = Msg2 & Acetic & vbCrLf
            Msg2 = Msg2 & Propionic & vbCrLf
            Msg2 = Msg2 & Butyric & vbCrLf
            Msg2 = Msg2 & lactic & vbCrLf
            Msg2 = Msg2 & non & vbCrLf
            Msg2 = Msg2 & Sugar & vbCrLf
            Msg2 = Msg2 & Starch & vbCrLf
            Msg2 = Msg2 & SolFiber & vbCrLf
            Msg2 = Msg2 & peNDF & vbCrLf
            Msg2 = Msg2 & NDF & vbCrLf
            Msg2 = Msg2 & KP & vbCrLf
            Msg2 = Msg2 & Lignin & vbCrLf
            Msg2 = Msg2 & Ash & vbCrLf
        End If

        MsgBox(Msg2, MsgBoxStyle.OkOnly, "Feed Summary")

    End Sub

    ''' <summary>
    ''' Fires for the check box cells: column 0 queues or removes the row's feed according to the
    ''' box's new value, and any other column that raises the event shows the feed summary instead.
    ''' </summary>
    Private Sub fpFeedLibraries_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeedLibraries.ButtonClicked

        Dim src As String
        Dim srcid As String
        Dim cName As String

        Dim thisFL As String
        src = CStr(fpFeedLibraries.ActiveSheet.Cells(e.Row, 2).Value)
        srcid = CStr(fpFeedLibraries.ActiveSheet.Cells(e.Row, 3).Value)
        cName = CStr(fpFeedLibraries.ActiveSheet.Cells(e.Row, 1).Value)
        thisFL = fpFeedLibraries.ActiveSheet.SheetName
        If e.Column = 0 Then
            If fpFeedLibraries.ActiveSheet.Cells(e.Row, 0).Value = True Then
                SelectLibraryFeed(thisFL, src, srcid, cName)
            Else
                DeSelectLibraryFeed(src, srcid, cName)
            End If
        Else
            ViewFeedInfo(thisFL, src, srcid, cName)
        End If
    End Sub

    ''' <summary>
    ''' MouseDown is raised before CellClick, so this flag tells CellClick whether the click was a
    ''' right click, the one that opens the context menu.
    ''' </summary>
    Private Sub fpFeedLibraries_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpFeedLibraries.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub

    ''' <summary>
    ''' Handles three cases: a right click, which sets up the context menu; a left click on the name
    ''' column, which shows the feed summary; and a click on the check column header, which toggles
    ''' every filled row.
    ''' </summary>
    Private Sub fpFeedLibraries_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeedLibraries.CellClick
        Dim src As String
        Dim srcid As String
        Dim cName As String
        Dim ac As Integer
        Dim thisFL As String
        Dim SelectedFeedLibrary As String

        ac = fpFeedLibraries.ActiveSheetIndex

        SelectedFeedLibrary = fpFeedLibraries.Sheets(ac).SheetName
        src = CStr(fpFeedLibraries.ActiveSheet.Cells(e.Row, 2).Value)
        srcid = CStr(fpFeedLibraries.ActiveSheet.Cells(e.Row, 3).Value)
        cName = CStr(fpFeedLibraries.ActiveSheet.Cells(e.Row, 1).Value)
        thisFL = fpFeedLibraries.ActiveSheet.SheetName

        selRow = e.Row
        selCol = e.Column

        ' Copy and delete are enabled only on the "UFL" sheet for a data row with a name, and
        ' disabled on headers and on the standard library sheet. The flag is then reset so the
        ' next left click is not taken as a right click.
        If rtMouseBtn Then
            If SelectedFeedLibrary = "UFL" Then
                If Not e.ColumnHeader Then
                    If fpFeedLibraries.ActiveSheet.Cells(selRow, 1).Value <> "" Then
                        con_tsmCopyFeed.Enabled = True
                        con_tsmDeleteFeed.Enabled = True
                    End If
                Else
                    con_tsmCopyFeed.Enabled = False
                    con_tsmDeleteFeed.Enabled = False
                End If
            Else
                con_tsmCopyFeed.Enabled = False
                con_tsmDeleteFeed.Enabled = False
            End If
            rtMouseBtn = False
        ElseIf selCol = 1 Then
            ViewFeedInfo(thisFL, src, srcid, cName)
        ElseIf selRow = 0 And selCol = 0 Then
            If e.ColumnHeader Then

                ' Finds the last filled row, taken as the row before the first empty name. For
                ' example, with 3 feeds followed by blank rows rowStart is 2; if the last row is
                ' still filled it is the last index, and if row 0 is empty it stays -1 and nothing
                ' changes.
                Dim rowStart As Integer = -1
                For i As Integer = 0 To fpFeedLibraries.Sheets(ac).Rows.Count - 1
                    If fpFeedLibraries.Sheets(ac).Cells(i, 1).Value = "" Then
                        rowStart = i - 1
                        Exit For
                    ElseIf i = fpFeedLibraries.Sheets(ac).Rows.Count - 1 Then
                        rowStart = i
                    End If
                Next

                If rowStart >= 0 Then
                    ' Each row is flipped on its own, so a header click checks the unchecked rows
                    ' and unchecks the checked ones rather than setting them all the same way. The
                    ' queue is updated through the same two methods the check boxes use.
                    For r As Integer = 0 To rowStart
                        src = CStr(fpFeedLibraries.ActiveSheet.Cells(r, 2).Value)
                        srcid = CStr(fpFeedLibraries.ActiveSheet.Cells(r, 3).Value)
                        cName = CStr(fpFeedLibraries.ActiveSheet.Cells(r, 1).Value)
                        If fpFeedLibraries.Sheets(ac).Cells(r, 0).Value = False Then
                            fpFeedLibraries.Sheets(ac).Cells(r, 0).Value = True
                            SelectLibraryFeed(thisFL, src, srcid, cName)
                        Else
                            fpFeedLibraries.Sheets(ac).Cells(r, 0).Value = False
                            DeSelectLibraryFeed(src, srcid, cName)
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a user library feed under a new name. It reads the feed from the row remembered by
    ''' CellClick and asks for the name in an input box prefilled with the current one.
    ''' </summary>
    Private Sub con_tsmCopyFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmCopyFeed.Click
        Dim FeedName As String
        Dim NewName As String
        Dim prompt As String
        Dim NewFeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim userID As String

        SourceID = CStr(fpFeedLibraries.ActiveSheet.Cells(selRow, 2).Value)
        Source = CStr(fpFeedLibraries.ActiveSheet.Cells(selRow, 3).Value)
        NewFeedName = CStr(fpFeedLibraries.ActiveSheet.Cells(selRow, 1).Value)

        prompt = "Enter the name for this copy: "
        NewName = InputBox(prompt, "Enter new feed name:", NewFeedName)
        FeedName = NewFeedName
        userID = Settings.UserID

        ' Keeping the same name or leaving the box empty, which is also what Cancel returns, ends
        ' without copying.
        If NewName = NewFeedName Then
            Exit Sub
        ElseIf NewName = "" Then
            Exit Sub
        Else

            ' The main menu and toolbar are disabled while OpCenter works, and the Finally block
            ' turns them back on even when the copy fails; a failure is shown as a message instead
            ' of being raised.
            MainForm.MainMenuStrip.Enabled = False
            MainForm.ToolStrip.Enabled = False

            Try
                OpCenter.CopyUFLFeed(SourceID, Source, FeedName, userID, Source, NewName)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                MainForm.MainMenuStrip.Enabled = True
                MainForm.ToolStrip.Enabled = True
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Removes the feed on the row remembered by CellClick from the user feed library, after an OK
    ''' or Cancel confirmation.
    ''' </summary>
    Private Sub con_tsmDeleteFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmDeleteFeed.Click
        Dim response As MsgBoxResult
        Dim sourceID As String
        Dim message As String
        Dim custom_name As String
        Dim source As String

        sourceID = CStr(fpFeedLibraries.ActiveSheet.Cells(selRow, 2).Value)
        source = CStr(fpFeedLibraries.ActiveSheet.Cells(selRow, 3).Value)
        custom_name = CStr(fpFeedLibraries.ActiveSheet.Cells(selRow, 1).Value)
        message = "Are you sure you wish to remove this feed from the User Feed Library?"
        response = MsgBox(message, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Confirm Feed Removal")
        If response = MsgBoxResult.Cancel Then
            Exit Sub
        Else

            ' As with copying, the main form's menu and toolbar stay disabled only for the length
            ' of the OpCenter call and are restored in Finally.
            MainForm.MainMenuStrip.Enabled = False
            MainForm.ToolStrip.Enabled = False
            Try
                OpCenter.DeleteUFLFeed(sourceID, source, custom_name)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                MainForm.MainMenuStrip.Enabled = True
                MainForm.ToolStrip.Enabled = True
            End Try

        End If

    End Sub

    Private Sub frmTransferFeeds_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' Clears the TransferFeedsForm reference to this form once the window has closed.
            TransferFeedsForm = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends every queued feed to OpCenter for transfer into the current farm and closes the form
    ''' after success. With nothing queued the click does nothing, and after an error the form stays
    ''' open with its selections intact.
    ''' </summary>
    Private Sub btnTransferToFarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferToFarm.Click
        'Get selected feeds & transfer into farm
        If selFeeds.Count > 0 Then

            MainForm.MainMenuStrip.Enabled = False
            MainForm.ToolStrip.Enabled = False
            Try
                OpCenter.TransferFeedsFromLibrariesToFarm(selFeeds, False)
                MsgBox("Transfer Complete", MsgBoxStyle.OkOnly, "Transfer Feeds To Farm")
                Me.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                MainForm.MainMenuStrip.Enabled = True
                MainForm.ToolStrip.Enabled = True
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Sends every queued feed to OpCenter for transfer into the user feed library. Unlike the farm
    ''' transfer the form stays open afterward, and the queue is kept.
    ''' </summary>
    Private Sub btnTransferToUFL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferToUFL.Click
        'Get selected feeds & transfer into UFL
        If selFeeds.Count > 0 Then
            MainForm.MainMenuStrip.Enabled = False
            MainForm.ToolStrip.Enabled = False

            Try
                OpCenter.TransferFeedsFromLibrariesToUFL(selFeeds, False)
                MsgBox("Transfer Complete", MsgBoxStyle.OkOnly, "Transfer Feeds To User Feed Library")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally

                MainForm.MainMenuStrip.Enabled = True
                MainForm.ToolStrip.Enabled = True

            End Try
        End If
    End Sub

    Private Sub btnClearSelectedFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSelectedFeeds.Click
        Dim message As String
        Dim response As MsgBoxResult

        message = "Are you sure you wish to un-check all of your selections?"
        ' With nothing queued the method ends before asking, so the user is never prompted to
        ' clear an empty selection.
        If selFeeds.Count = 0 Then Exit Sub


        response = MsgBox(message, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Confirm De-Selection")
        If response = MsgBoxResult.Cancel Then Exit Sub

        ' Empties the queue and the list box, then unchecks every row that has a feed name on both
        ' sheets; blank padding rows are skipped.
        selFeeds.Clear()
        lstSelectedFeeds.Items.Clear()

        If fpFeedLibraries.Sheets.Count > 0 Then
            Dim i As Integer
            Dim j As Integer
            For i = 0 To fpFeedLibraries.Sheets.Count - 1
                If fpFeedLibraries.Sheets(i).Rows.Count > 0 Then
                    For j = 0 To fpFeedLibraries.Sheets(i).Rows.Count - 1
                        If fpFeedLibraries.Sheets(i).Cells(j, 1).Value <> "" Then
                            fpFeedLibraries.Sheets(i).Cells(j, 0).Value = False
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' After every resize the last column of each sheet is stretched again, because the widths set
    ''' in SetUpFLSheet do not follow the form's size.
    ''' </summary>
    Private Sub frmTransferFeeds_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        For i As Integer = 0 To fpFeedLibraries.Sheets.Count - 1
            FormFunctions.ExtendLastColumn(fpFeedLibraries, i)
        Next
    End Sub
End Class
