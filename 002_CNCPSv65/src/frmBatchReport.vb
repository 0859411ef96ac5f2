Imports CNCPS_Class_Library
Imports FarPoint.Win.Spread

''' <summary>
''' Collects batch sheet options for one cattle group and writes each accepted edit straight into
''' that group's object C. SetUp fills the location list, and selecting it cascades: the location
''' handler lists the groups that have a recipe, and the group handler loads C and calls
''' SetUpCattle. SetUpCattle fills the rounding and feed grids, then SetUpBatchType relabels the
''' batch grid for head count or batch size. Every grid edit follows one pattern: EditModeOn saves
''' the old cell value in a hold field, and EditModeOff runs a check function that stores the value
''' on C and returns "OK", or else restores the saved value and shows the returned message. The
''' shared curLocation and curCattle are updated on each selection, so the form reopens on the last
''' choice.
''' </summary>
Public Class frmBatchReport

    ''' <summary>
    ''' Names taken from the two combo boxes; they key the lookup of C and are passed to
    ''' CreateReport.
    ''' </summary>
    Dim selLocation As String = "", selCattle As String = ""

    ''' <summary>
    ''' Set only in cboCattle_SelectedIndexChanged from
    ''' Farm.Locations(selLocation).Cattle(selCattle), then read and written by every grid handler;
    ''' it is Nothing until a group is picked, and SetUpBatchType exits in that case.
    ''' </summary>
    Dim C As clsCattle


    ''' <summary>
    ''' InitializeComponent must run first because SetUp fills the combo boxes it creates; SetUp's
    ''' SelectedIndex assignment fires the selection handlers, so all grids are filled before New
    ''' returns.
    ''' </summary>
    Sub New()
        InitializeComponent()
        SetUp()
    End Sub

    
    ''' <summary>
    ''' Both lists are cleared so the location handler starts from an empty group list.
    ''' </summary>
    Sub SetUp()
        cboLocations.Items.Clear()
        cboCattle.Items.Clear()
        ' Prefers the remembered curLocation, else the first location; e.g. names
        ' {"North","South"} with curLocation "South" give selIndex 1. With no locations nothing is
        ' selected and the grids stay unfilled.
        Dim selIndex As Integer = -1
        For i As Integer = 0 To Farm.LocationNames.Count - 1
            cboLocations.Items.Add(Farm.LocationNames(i))
            If Farm.LocationNames(i) = curLocation Then
                selIndex = i
            End If
        Next
        If selIndex >= 0 Then
            cboLocations.SelectedIndex = selIndex
        ElseIf Farm.LocationNames.Count > 0 Then
            cboLocations.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' SelectedItem is converted to String; an empty name stops here before any Farm lookup.
    ''' </summary>
    Private Sub cboLocations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocations.SelectedIndexChanged
        selLocation = cboLocations.SelectedItem
        If selLocation = "" Then Exit Sub
        cboCattle.Items.Clear()
        cboCattle.Text = ""
        Dim tmpCattle As String
        ' Only groups with a Recipe are listed, since SetUpCattle builds the feed rows from it.
        For i As Integer = 0 To Farm.Locations(selLocation).CattleNames.Count - 1
            tmpCattle = Farm.Locations(selLocation).CattleNames(i)
            If Not IsNothing(Farm.Locations(selLocation).Cattle(tmpCattle).Recipe) Then
                cboCattle.Items.Add(tmpCattle)
            End If
        Next


        ' Setting index 0 fires cboCattle_SelectedIndexChanged and loads the first group.
        If cboCattle.Items.Count > 0 Then
            cboCattle.SelectedIndex = 0
        Else
            cboCattle.SelectedIndex = -1
            ' Items.Clear already left the index at -1, so the line above fires no group handler;
            ' the old group is dropped here, else its name would pair with this location.
            selCattle = "" : curCattle = ""
        End If

        ' Remembered after the list is rebuilt; if curCattle is set, selecting it fires the group
        ' handler a second time to load that group instead.
        curLocation = cboLocations.SelectedItem
        If curCattle <> "" Then cboCattle.SelectedItem = curCattle

    End Sub


    ''' <summary>
    ''' Any group change reloads C and rebuilds every grid through SetUpCattle.
    ''' </summary>
    Private Sub cboCattle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCattle.SelectedIndexChanged
        selCattle = cboCattle.SelectedItem
        If selCattle = "" Then Exit Sub

        curCattle = selCattle

        C = Farm.Locations(selLocation).Cattle(selCattle)

        SetUpCattle()

    End Sub


    ''' <summary>
    ''' Two combo cell types for the Vary DM column: BatchInfo offers True and False, FalseOnly
    ''' offers only False.
    ''' </summary>
    Sub SetUpCattle()
        Dim TrueFalse() As String = {"True", "False"}
        Dim BatchInfo As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        BatchInfo.Items = TrueFalse
        BatchInfo.MaxDrop = 2

        Dim DMVary() As String = {"False"}
        Dim FalseOnly As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        FalseOnly.Items = DMVary
        FalseOnly.MaxDrop = 1

        ' A non-positive base count defaults to the group size, e.g. BaseNumInGroup 0 with
        ' NumAnimals 120 becomes 120.
        If C.BaseNumInGroup <= 0 Then C.BaseNumInGroup = C.NumAnimals

        ' Rows 2–4 hold the rounding amounts and rows 6–7 the two check boxes; RoundCheck and
        ' fpRounding_ButtonClicked depend on these exact row numbers.
        With fpRounding.Sheets(0)
            .Cells(2, 1).Value = C.ForageRound
            .Cells(3, 1).Value = C.ConcRound
            .Cells(4, 1).Value = C.MinRound
            .Cells(6, 1).Value = C.ShowBatchesGrid
            .Cells(7, 1).Value = C.ShowRunningTotals
        End With
        ExtendLastColumn(fpRounding, 0)

        ' Row 0 is the header row, row 1 is a locked blank row, and feed i goes in row i + 2; this
        ' header text is rewritten on every group change.
        With fpFeedInfo.Sheets(0)
            Dim TotalWidth As Single = 0.0
            'clear it for the next cattle group
            .Cells(0, 0).Text = "Feed Loading Order"
            ' FICheck finds the Vary DM column by matching this exact header text.
            .Cells(0, 1).Text = "Vary DM?"
            If Settings.Metric Then
                .Cells(0, 2).Value = "kg DM/a/day"
                .Cells(0, 3).Value = "kg AF/a/day"
            Else
                .Cells(0, 2).Value = "lbs DM/a/day"
                .Cells(0, 3).Value = "lbs AF/a/day"
            End If
            .Cells(0, 4).Text = "%DM"
            If Not IsNothing(C.Recipe) Then
                ' e.g. a recipe with 5 feeds gives 7 rows, with feeds in rows 2 through 6.
                .Rows.Count = C.Recipe.Feeds.Count + 2
            Else
                .Rows.Count = 0
            End If

            .Rows(0).Locked = True
            .Rows(1).Locked = True
            Dim i As Integer
            Dim DMVaryBoolean As Boolean

            If Not IsNothing(C.Recipe) Then
                For i = 0 To C.Recipe.Feeds.Count - 1

                    ' Only clsFeed rows get an editable True/False choice; any other feed type is
                    ' fixed at "False" and locked, because FICheck stores VaryDM only on clsFeed.
                    If TypeOf (C.Recipe.Feeds(i)) Is clsFeed Then
                        DMVaryBoolean = False
                    Else
                        DMVaryBoolean = True
                    End If

                    ' Column 0 holds the feed ID, which FICheck reads back to find the feed when
                    ' its row is edited.
                    Dim feedID As String = C.Recipe.FeedID(i)
                    Dim j As Integer = i + 2

                    .Cells(j, 0).Value = feedID
                    .Cells(j, 0).Locked = True
                    .Cells(j, 0).Font = Settings.ProgramFont
                    If Not DMVaryBoolean Then
                        .Cells(j, 1).CellType = BatchInfo
                        .Cells(j, 1).Value = C.Recipe.Feeds(feedID).VaryDM
                        .Cells(j, 1).Locked = False
                        .Cells(j, 1).Font = Settings.ProgramFont
                    Else
                        .Cells(j, 1).CellType = FalseOnly
                        .Cells(j, 1).Value = "False"
                        .Cells(j, 1).Locked = True
                        .Cells(j, 1).Font = Settings.ProgramFont
                    End If

                    ' Per-animal amounts for C.TotalDMFed, passed through DisplayWeight and stored
                    ' as text with three decimals.
                    .Cells(j, 2).Value = Format(DisplayWeight(C.Recipe.Get_DMamt(feedID, C.TotalDMFed)), "0.000")
                    .Cells(j, 2).Locked = True
                    .Cells(j, 2).Font = Settings.ProgramFont
                    .Cells(j, 2).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(j, 3).Value = Format(DisplayWeight(C.Recipe.Get_AFamt(feedID, C.TotalDMFed)), "0.000")
                    .Cells(j, 3).Locked = True
                    .Cells(j, 3).Font = Settings.ProgramFont
                    .Cells(j, 3).HorizontalAlignment = CellHorizontalAlignment.Center
                    ' DM% is written only for clsFeed or clsComposite; any other type leaves the
                    ' cell unchanged.
                    If TypeOf (C.Recipe.Feeds(feedID)) Is clsFeed Then
                        .Cells(j, 4).Value = Format(CType(C.Recipe.Feeds(feedID), clsFeed).DM, "0.00") & "%"
                    ElseIf TypeOf (C.Recipe.Feeds(feedID)) Is clsComposite Then
                        .Cells(j, 4).Value = Format(CType(C.Recipe.Feeds(feedID), clsComposite).DM, "0.00") & "%"
                    End If
                    .Cells(j, 4).Locked = True
                    .Cells(j, 4).Font = Settings.ProgramFont
                    .Cells(j, 4).HorizontalAlignment = CellHorizontalAlignment.Center
                Next
            End If
            ' Column 0 gets 98% of the width left after the preferred widths of the other columns,
            ' e.g. a 621-wide control with 300 used leaves 0.98 × 321 = 314.58.
            .Columns(1).Width = .Columns(1).GetPreferredWidth
            TotalWidth += .Columns(1).GetPreferredWidth
            ' The DM-per-animal column is shown only when the sheet is based on head count.
            If C.BatchSheet_NumAnimals Then
                .Columns(2).Visible = True
                .Columns(2).Width = .Columns(2).GetPreferredWidth()
                TotalWidth += .Columns(2).GetPreferredWidth
            Else : .Columns(2).Visible = False
            End If
            For j As Integer = 3 To .Columns.Count() - 1
                .Columns(j).Width = .Columns(j).GetPreferredWidth()
                TotalWidth += .Columns(j).GetPreferredWidth
            Next
            .Columns(0).Width = (0.98 * (fpFeedInfo.Width - TotalWidth))

        End With

        ' Setting SelectedIndex fires cboBatchSheetType_SelectedIndexChanged only when the index
        ' actually changes; the direct call covers the case where it is unchanged, so
        ' SetUpBatchType may run twice.
        If (C.BatchSheet_NumAnimals = True) Then
            cboBatchSheetType.SelectedIndex = 0
            SetUpBatchType(True)
        Else
            cboBatchSheetType.SelectedIndex = 1
            SetUpBatchType(False)
        End If

    End Sub


    ''' <summary>
    ''' Index 0 is "Number of Animals" and index 1 is "Size of Batch", matching the designer item
    ''' order.
    ''' </summary>
    Private Sub cboBatchSheetType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBatchSheetType.SelectedIndexChanged
        ' changes based on if user selects number to determine batch sheet type
        If cboBatchSheetType.SelectedIndex = 0 Then
            SetUpBatchType(True)
        Else
            SetUpBatchType(False)
        End If

    End Sub


    ''' <summary>
    ''' Stores the chosen basis on C.BatchSheet_NumAnimals, then reuses the same two rows of
    ''' fpBatchInfo with different labels for each mode.
    ''' </summary>
    Sub SetUpBatchType(ByVal OnNumAnimals As Boolean)
        If IsNothing(C) Then Exit Sub

        fpBatchInfo.Sheets.Count = 1

        If OnNumAnimals = True Then
            C.BatchSheet_NumAnimals = True
            With fpBatchInfo.Sheets(0)

                .ColumnHeader.Visible = False
                .RowHeader.Visible = False
                .Rows.Count = 2
                .Columns.Count = 2
                ' The column 0 labels are the keys BICheck matches to pick the C property, so
                ' changing their text stops edits from being stored.
                .Cells(0, 0).Value = "Base Number in Group"
                .Cells(0, 0).Font = Settings.ProgramFont
                .Cells(0, 0).Locked = True
                .Cells(0, 1).Value = C.BaseNumInGroup
                .Cells(0, 1).CellType = Decimal0Cell
                .Cells(0, 1).Font = Settings.ProgramFont
                .Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center

                .Cells(1, 0).Value = "Step Size"
                .Cells(1, 0).Font = Settings.ProgramFont
                .Cells(1, 0).Locked = True
                .Cells(1, 1).Value = C.StepSize
                .Cells(1, 1).CellType = Decimal0Cell
                .Cells(1, 1).Font = Settings.ProgramFont
                .Cells(1, 1).HorizontalAlignment = CellHorizontalAlignment.Center

            End With
            ' Column 0 again takes 98% of the width left after columns 1–4.
            With fpFeedInfo.Sheets(0)
                Dim TotalWidth As Single = 0.0
                For j As Integer = 1 To .Columns.Count() - 1
                    .Columns(j).Width = .Columns(j).GetPreferredWidth()
                    TotalWidth += .Columns(j).GetPreferredWidth
                Next
                .Columns(0).Width = (0.98 * (fpFeedInfo.Width - TotalWidth))
            End With

            lblFeedingFractions.Visible = True
            fpFeedingFractions.Visible = True
            ' Rows 1–4 hold the four fractions and row 6 their total; the total is recomputed from
            ' C here, e.g. 40 + 30 + 20 + 10 = 100.
            With fpFeedingFractions.Sheets(0)
                For i As Integer = 1 To 4
                    .Cells(i, 1).CellType = Decimal0Cell
                Next

                Dim tmpTot As Integer = 0
                .Cells(1, 1).Value = C.FeedingFrac1
                .Cells(2, 1).Value = C.FeedingFrac2
                .Cells(3, 1).Value = C.FeedingFrac3
                .Cells(4, 1).Value = C.FeedingFrac4
                tmpTot = C.FeedingFrac1 + C.FeedingFrac2 + C.FeedingFrac3 + C.FeedingFrac4
                .Cells(6, 1).Value = tmpTot
                .Cells(6, 1).CellType = Decimal0Cell
                .Cells(6, 1).Locked = True
            End With

            ExtendLastColumn(fpFeedingFractions, 0)
            ' The Vary DM column is shown only in head-count mode.
            fpFeedInfo.Sheets(0).Columns(1).Visible = True

            ExtendLastColumn(fpBatchInfo, 0)



        Else
            ' Batch-size mode: the same two cells now hold total batch size and batch step size.
            C.BatchSheet_NumAnimals = False
            With fpBatchInfo.Sheets(0)

                .Cells(0, 0).Value = "Total Batch Size"
                .Cells(0, 0).Font = Settings.ProgramFont
                .Cells(0, 0).Locked = True
                .Cells(0, 1).Value = C.TotalBatchSize
                .Cells(0, 1).Font = Settings.ProgramFont
                .Cells(0, 1).CellType = Decimal0Cell
                .Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center

                .Cells(1, 0).Value = "Batch Step Size"
                .Cells(1, 0).Font = Settings.ProgramFont
                .Cells(1, 0).Locked = True
                .Cells(1, 1).Value = C.BatchStepSize
                .Cells(1, 1).Font = Settings.ProgramFont
                .Cells(1, 1).CellType = Decimal0Cell
                .Cells(1, 1).HorizontalAlignment = CellHorizontalAlignment.Center

            End With

            With fpFeedInfo.Sheets(0)
                Dim TotalWidth As Single = 0.0
                .Columns(1).Width = .Columns(1).GetPreferredWidth
                TotalWidth += .Columns(1).GetPreferredWidth
                ' C.BatchSheet_NumAnimals was just set False, so the DM-per-animal column is
                ' hidden here.
                If C.BatchSheet_NumAnimals Then
                    .Columns(2).Visible = True
                    .Columns(2).Width = .Columns(2).GetPreferredWidth()
                    TotalWidth += .Columns(2).GetPreferredWidth
                Else : .Columns(2).Visible = False
                End If
                For j As Integer = 3 To .Columns.Count() - 1
                    .Columns(j).Width = .Columns(j).GetPreferredWidth()
                    TotalWidth += .Columns(j).GetPreferredWidth
                Next
                .Columns(0).Width = (0.98 * (fpFeedInfo.Width - TotalWidth))
            End With


            ' Feeding fractions and Vary DM do not apply to batch-size mode and are hidden.
            lblFeedingFractions.Visible = False
            fpFeedingFractions.Visible = False

            fpFeedInfo.Sheets(0).Columns(1).Visible = False

            ExtendFirstColumn(fpBatchInfo, 0)
        End If

    End Sub

    ' Sets up the rounding function for all of the cattle groups

    ' Variables to hold values for Round Check (before a change is made)
    Dim RNDholdVal As Integer

    ''' <summary>
    ''' Check box rows are saved here on click, because RoundCheck returns "OK" for rows 6 and 7
    ''' without storing anything.
    ''' </summary>
    Private Sub fpRounding_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpRounding.ButtonClicked

        If Not e.Column = 1 Then Exit Sub

        Select Case e.Row
            Case 6
                C.ShowBatchesGrid = fpRounding.Sheets(0).Cells(6, 1).Value
            Case 7
                C.ShowRunningTotals = fpRounding.Sheets(0).Cells(7, 1).Value
        End Select


    End Sub


    ''' <summary>
    ''' The value is read as Integer, so an empty cell is held as 0.
    ''' </summary>
    Private Sub fpRounding_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRounding.EditModeOn
        ' Set hold value for later Round check
        RNDholdVal = CType(fpRounding.ActiveSheet.ActiveCell.Value, Integer)
    End Sub

    ''' <summary>
    ''' On a rejected value the held value is put back before the message is shown.
    ''' </summary>
    Private Sub fpRounding_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRounding.EditModeOff
        ' Round check 
        Dim Roundmsg As String = RoundCheck(fpRounding.ActiveSheet.ActiveCell)
        If Not Roundmsg = "OK" Then
            fpRounding.ActiveSheet.ActiveCell.Value = RNDholdVal
            MsgBox(Roundmsg, MsgBoxStyle.Information, "Invalid Entry")
        End If
    End Sub

    ''' <summary>
    ''' Accepts 0 through 1000 inclusive and stores the value on the C property chosen by the row's
    ''' column 0 label; e.g. 1000 is stored, while 1001 is rejected and the cell reverts. Rows with
    ''' no matching label return "OK" without changing anything.
    ''' </summary>
    Public Function RoundCheck(ByVal RndCell As FarPoint.Win.Spread.Cell) As String
        Dim RndColumn As Integer = RndCell.Column.Index
        Dim RndRow As Integer = RndCell.Row.Index
        Dim RndAmount As Object
        Dim TotalFractions As String
        Dim Roundtitle As String = fpRounding.Sheets(0).Cells(RndRow, 0).Value
        RndAmount = RndCell.Value

        ' Return OK automatically for check boxes
        If RndRow = 6 Or RndRow = 7 Then Return "OK"

        TotalFractions = "" 'Set the default value of the message to nothing

        'Rounding values are not allowed to be below 0
        If RndAmount < 0 Then
            TotalFractions = "Rounding values cannot be negative."
            Return TotalFractions

            'Rounding values are not allowed to be above 1000
        ElseIf RndAmount > 1000 Then
            TotalFractions = "Rounding values cannot be greater than 1000."
            Return TotalFractions
        Else
            'Sets the rounding for the feed class that was checked
            Select Case Roundtitle
                Case "Forages"
                    C.ForageRound = RndAmount
                Case "Concentrates"
                    C.ConcRound = RndAmount
                Case "Minerals"
                    C.MinRound = RndAmount
            End Select
        End If

        Return "OK"

    End Function


    ' Variable to hold the value during a round check in batch info
    Dim BIholdVal As Integer

    Private Sub fpBatchInfo_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpBatchInfo.EditModeOn
        ' Set hold value for later Round check
        BIholdVal = CType(fpBatchInfo.ActiveSheet.ActiveCell.Value, Integer)
    End Sub

    Private Sub fpBatchInfo_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpBatchInfo.EditModeOff
        ' Round check 
        Dim BImsg As String = BICheck(fpBatchInfo.ActiveSheet.ActiveCell)
        If Not BImsg = "OK" Then
            fpBatchInfo.ActiveSheet.ActiveCell.Value = BIholdVal
            MsgBox(BImsg, MsgBoxStyle.Information, "Invalid Entry")
        End If
    End Sub

    ''' <summary>
    ''' Rejects only negative values, with no upper limit; the row label decides which of four C
    ''' properties receives the value, so the same cell feeds different properties in each mode.
    ''' </summary>
    Public Function BICheck(ByVal BICell As FarPoint.Win.Spread.Cell) As String
        Dim BIColumn As Integer = BICell.Column.Index
        Dim BIRow As Integer = BICell.Row.Index
        Dim BIAmount As Object
        Dim BITitle As String = fpBatchInfo.Sheets(0).Cells(BIRow, 0).Value
        BIAmount = BICell.Value

        Dim BImessage As String 'Holds the messages that are displayed to the user if they make a mistake
        BImessage = "" 'Set the default value of the message to nothing

        'Values are not allowed to be below 0
        If BIAmount < 0 Then
            BImessage = "Rounding values cannot be negative."
            Return BImessage

        Else
            'Sets the batch value that was checked
            Select Case BITitle
                Case "Base Number in Group"
                    C.BaseNumInGroup = BIAmount
                Case "Step Size"
                    C.StepSize = BIAmount
                Case "Total Batch Size"
                    C.TotalBatchSize = BIAmount
                Case "Batch Step Size"
                    C.BatchStepSize = BIAmount


            End Select
        End If

        Return "OK"

    End Function


    ''' <summary>
    ''' Holds a feeding fraction cell's value from before the edit, restored if FFCheck rejects the
    ''' new one.
    ''' </summary>
    Dim FFholdVal As Integer


    Private Sub fpFeedingFractions_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeedingFractions.EditModeOn
        ' Set hold value for later Round check
        FFholdVal = CType(fpFeedingFractions.ActiveSheet.ActiveCell.Value, Integer)
    End Sub

    Private Sub fpFeedingFractions_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeedingFractions.EditModeOff
        ' Round check 
        Dim FFmsg As String = FFCheck(fpFeedingFractions.ActiveSheet.ActiveCell)
        If Not FFmsg = "OK" Then
            fpFeedingFractions.ActiveSheet.ActiveCell.Value = FFholdVal
            MsgBox(FFmsg, MsgBoxStyle.Information, "InvalidEntry")
        End If
    End Sub

    ''' <summary>
    ''' Rejects negatives; otherwise stores the fraction by row label and rewrites the row 6 total
    ''' from all four values on C.
    ''' </summary>
    Public Function FFCheck(ByVal FFCell As FarPoint.Win.Spread.Cell) As String
        Dim FFColumn As Integer = FFCell.Column.Index
        Dim FFRow As Integer = FFCell.Row.Index
        Dim FFAmount As Object
        Dim FFTitle As String = fpFeedingFractions.Sheets(0).Cells(FFRow, 0).Value
        Dim TotalBI As Integer
        FFAmount = FFCell.Value
        TotalBI = 0

        Dim FFmessage As String 'Holds the messages that are displayed to the user if they make a mistake
        FFmessage = "" 'Set the default value of the message to nothing

        'Percentages are not allowed to be below 0
        If FFAmount < 0 Then
            FFmessage = "Rounding values cannot be negative."
            Return FFmessage

        Else
            'Sets the feeding fraction that was checked
            Select Case FFTitle
                Case "1st"
                    C.FeedingFrac1 = FFAmount
                Case "2nd"
                    C.FeedingFrac2 = FFAmount
                Case "3rd"
                    C.FeedingFrac3 = FFAmount
                Case "4th"
                    C.FeedingFrac4 = FFAmount
            End Select

            ' Total of the feeding fractions is calculated
            TotalBI = C.FeedingFrac1 + C.FeedingFrac2 + C.FeedingFrac3 + C.FeedingFrac4
            fpFeedingFractions.Sheets(0).Cells(6, 1).Value = TotalBI
            Return "OK"
        End If
    End Function


    ' Variable to hold the value during a round check in feed info
    Dim FIholdval As String

    Private Sub fpFeedInfo_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeedInfo.EditModeOn
        ' Set hold value for later Round check
        FIholdval = fpFeedInfo.ActiveSheet.ActiveCell.Value
    End Sub

    Private Sub fpFeedInfo_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeedInfo.EditModeOff
        ' Round check 
        Dim FImsg As String = FICheck(fpFeedInfo.ActiveSheet.ActiveCell)
        If Not FImsg = "OK" Then
            fpFeedInfo.ActiveSheet.ActiveCell.Value = FIholdval
            MsgBox(FImsg, MsgBoxStyle.Information, "Invalid Entry")
        End If
    End Sub

    ''' <summary>
    ''' Always returns "OK". Only edits under the "Vary DM?" header are stored, on the feed whose ID
    ''' sits in column 0 of the edited row; the header and ID read from the grid select what is
    ''' updated.
    ''' </summary>
    Public Function FICheck(ByVal FICell As FarPoint.Win.Spread.Cell) As String
        Dim FIColumn As Integer = FICell.Column.Index
        Dim FIRow As Integer = FICell.Row.Index
        Dim FIAmount As Object
        Dim FITotType As String = fpFeedInfo.Sheets(0).Cells(0, FIColumn).Value
        Dim FITitle As String = fpFeedInfo.Sheets(0).Cells(FIRow, 0).Value
        FIAmount = FICell.Value

        Dim FImessage As String 'Holds the messages that are displayed to the user if they make a mistake
        FImessage = "" 'Set the default value of the message to nothing

        If FITotType = "Vary DM?" Then
            If TypeOf (C.Recipe.Feeds(FITitle)) Is clsFeed Then
                ' CBool turns the cell text "True" or "False" into the flag.
                CType(C.Recipe.Feeds(FITitle), clsFeed).VaryDM = CBool(FIAmount)
            End If
        End If

        Return "OK"
    End Function


    ' Click of the ViewBatchSheet Button
    Private Sub btnViewBatchSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewBatchSheet.Click
        'holds messages that are displayed to the user
        Dim errmessage As String = ""
        Dim FFTmpAmount As Single = 0.0
        ' No group is picked when the location has no group with a recipe.
        If selCattle = "" Then Exit Sub

        ' If the base sheet is on number of animals, verify that feeding fractions do not exceed 100%, display message if they do
        If cboBatchSheetType.Text = "Number of Animals" Then
            FFTmpAmount = fpFeedingFractions.Sheets(0).Cells(6, 1).Value
            If FFTmpAmount > 100 Then
                errmessage = "The sum of the Feeding Fractions cannot exceed 100%.  Please adjust the values and try again."
                MsgBox(errmessage, MsgBoxStyle.Information, "Invalid Feeding Fractions")
                Exit Sub
            End If
        End If

        ' Every accepted grid edit has already been written to C, so no save step comes before the
        ' report call.
        CreateReport("Batch Report", Nothing, Nothing, selLocation, selCattle)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Values already stored on C by earlier edits stay in place after Cancel.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


End Class
