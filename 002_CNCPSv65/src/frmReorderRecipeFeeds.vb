''' <summary>
''' Callers set RecipeName and RecipeFeeds, then call SetUp before showing the form. OK saves the
''' order and raises FeedsReordered.
''' </summary>
Public Class frmReorderRecipeFeeds

    ''' <summary>
    ''' Raised only after the save in btnOK_Click, so listeners can refresh the recipe's feed list.
    ''' </summary>
    Public Event FeedsReordered As System.EventHandler

#Region "Declarations"
    Private _RecipeName As String
    Private _RecipeFeeds As ArrayList
#End Region

#Region "Properties"
    Public Property RecipeName() As String
        Get
            RecipeName = _RecipeName
        End Get
        Set(ByVal Value As String)
            _RecipeName = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the internal list itself. The setter copies the items into the form's own
    ''' list, so later changes to the caller's ArrayList do not reach the dialog.
    ''' </summary>
    Public Property RecipeFeeds() As ArrayList
        Get
            RecipeFeeds = _RecipeFeeds
        End Get
        Set(ByVal value As ArrayList)
            Dim intCounter As Integer

            _RecipeFeeds.Clear()

            For intCounter = 0 To value.Count - 1
                _RecipeFeeds.Add(value.Item(intCounter))
            Next

        End Set
    End Property

    ''' <summary>
    ''' Indexed access to one feed object. An index outside 0 to Count - 1 raises the ArrayList's
    ''' out-of-range exception.
    ''' </summary>
    Public Property RecipeFeeds(ByVal x As Integer) As Object
        Get
            Return _RecipeFeeds.Item(x)
        End Get
        Set(ByVal value As Object)
            _RecipeFeeds.Item(x) = value
        End Set
    End Property
#End Region


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        _RecipeName = ""
        ' Created here so the RecipeFeeds setter always has a list to clear and fill.
        _RecipeFeeds = New ArrayList

    End Sub

#Region "Setup Routines"
    Public Sub SetUp()
        Dim TotalHeight As Integer = 0
        Dim TotalWidth As Integer = 0

        ' Both values must be set first. With no name or no feeds, the dialog closes without
        ' building the grid.
        If (RecipeName = "" Or RecipeFeeds.Count <= 0) Then
            If Me.IsHandleCreated Then Me.Close()
            Exit Sub
        End If

        Dim typeText As New FarPoint.Win.Spread.CellType.TextCellType
        Dim typeNumber As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim intCounter As Integer

        ' Positions are whole numbers from 1 to the feed count, e.g. 1 to 4 for four feeds.
        With typeNumber
            .DecimalPlaces = 0
            .MinimumValue = 1
            .MaximumValue = RecipeFeeds.Count
        End With

        With fpFeeds.Sheets(0)
            .Columns(0).Label = "Feed ID"
            .Columns(1).Label = "Position"

            TotalHeight += .ColumnHeader.Rows(0).Height + 2

            'Set Cell Type
            .Columns(0).CellType = typeText
            .Columns(1).CellType = typeNumber

            'Set row count
            .Rows.Count = RecipeFeeds.Count

            'Put Farm Feed names in column 1
            If RecipeFeeds.Count > 0 Then
                For intCounter = 0 To RecipeFeeds.Count - 1
                    ' Only clsFeed and clsComposite items supply an ID. Any other object leaves
                    ' its name cell blank, but its row still exists and can take a position.
                    If TypeOf RecipeFeeds(intCounter) Is CNCPS_Class_Library.clsFeed Then
                        .Cells(intCounter, 0).Text = CType(RecipeFeeds(intCounter), CNCPS_Class_Library.clsFeed).ID
                    ElseIf TypeOf RecipeFeeds(intCounter) Is CNCPS_Class_Library.clsComposite Then
                        .Cells(intCounter, 0).Text = CType(RecipeFeeds(intCounter), CNCPS_Class_Library.clsComposite).ID
                    End If
                    ' Every position starts blank. Blank text is what btnOK_Click treats as unset.
                    .Cells(intCounter, 1).Text = ""
                    TotalHeight += .Rows(intCounter).Height + 2
                Next
            End If

            ' Height sums the header and each row, each plus 2 pixels, then one spare row.
            ' Example: a 20-pixel header and four 20-pixel rows give 22 + 88 + 20 = 130, so the
            ' grid gets about 150 pixels after the 1.15 factor.
            TotalHeight += .Rows(0).Height

            .Columns(0).Locked = True
            .Columns(1).Locked = False

            TotalWidth += 1.25 * .Columns(0).GetPreferredWidth
            TotalWidth += 1.25 * .Columns(1).GetPreferredWidth

        End With


        fpFeeds.Height = 1.15 * TotalHeight
        ' The form grows to fit the grid and button panel but stops at three quarters of the main
        ' window's client height; past that, the grid scrolls.
        If 1.15 * TotalHeight + panBottom.Height < 0.75 * CNCPS_Main.MainForm.ClientSize.Height Then
            Me.Height = 1.15 * TotalHeight + panBottom.Height
        Else
            Me.Height = 0.75 * CNCPS_Main.MainForm.ClientSize.Height
        End If
        ' 450 matches the form's minimum width.
        If TotalWidth < 450 Then TotalWidth = 450
        Me.Width = TotalWidth
        FormFunctions.ExtendFirstColumn(fpFeeds, 0)

        Me.Text = "Reorder Recipe Feeds"
        btnOK.Text = "Set Feeds Order"
        btnCancel.Text = "Cancel"
    End Sub

    Private Sub frmReorderRecipeFeeds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If (RecipeName = "" Or RecipeFeeds.Count <= 0) Then Me.Close()
    End Sub

#End Region

#Region "Spread Events and Routines"
    Private Sub fpFeeds_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeeds.CellClick
        Dim intRow As Integer = e.Row
        Dim intSetting As Integer = 0
        Dim blnFound As Boolean = False
        Dim intRow2, intCol As Integer

        With fpFeeds.Sheets(0)
            ' Unlocked so code can change the value. The paths that set or clear it lock it again,
            ' so positions change only through clicks.
            .Cells(intRow, 1).Locked = False

            ' A click on a row that already has a position clears it, freeing that number for a
            ' later click.
            If .Cells(intRow, 1).Value Is Nothing = False Then
                .Cells(intRow, 1).Value = Nothing
                .Cells(intRow, 1).Locked = True
                Exit Sub
            End If

            ' Otherwise the row gets the lowest number not yet used in column 1. Example: with 1
            ' and 3 taken, the click sets 2.
            For intCol = 0 To CNCPS_Main.Farm.Feeds.Count - 1
                blnFound = False
                For intRow2 = 0 To .Rows.Count - 1
                    If .Cells(intRow2, 1).Value = intCol + 1 Then
                        blnFound = True
                        Exit For
                    End If
                Next
                If blnFound = False Then
                    intSetting = intCol + 1
                    .Cells(intRow, 1).Value = intSetting
                    .Cells(intRow, 1).Locked = True
                    Exit Sub
                End If
            Next intCol
        End With

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim FoundAll As Boolean = False
        Dim FoundFeed As Boolean
        Dim FoundX, FoundY As Integer
        Dim newFeeds, newXVals As New ArrayList

        FoundAll = False
        FoundFeed = False

        With fpFeeds.Sheets(0)
            ' Builds the new order slot by slot: for position FoundX + 1 it takes the row the user
            ' gave that number. newFeeds holds feed IDs and newXVals their zero-based positions,
            ' paired by index.
            For FoundX = 0 To RecipeFeeds.Count - 1
                If FoundAll = False Then
                    'First try to load in feeds the user specified
                    FoundFeed = False
                    For FoundY = 0 To .Rows.Count - 1
                        'If match between X values and Position user set, do it
                        If .Cells(FoundY, 1).Value = FoundX + 1 Then
                            newFeeds.Add(.Cells(FoundY, 0).Text)
                            newXVals.Add(FoundX)
                            FoundFeed = True
                            Exit For
                        End If
                    Next FoundY

                    ' The first position nobody chose switches to fill mode: from then on each
                    ' slot no row claims takes the first row still blank, top to bottom. Example: three feeds
                    ' with only the third row set to 1 give the order row 3, row 1, row 2.
                    If FoundFeed = False Then
                        FoundAll = True
                        'If we get here, not all the feeds have a user specified position
                        'In this case, fill in the rest of the vals starting at the top of the list
                        For FoundY = 0 To .Rows.Count - 1
                            If .Cells(FoundY, 1).Text = "" Then
                                newFeeds.Add(.Cells(FoundY, 0).Text)
                                newXVals.Add(FoundX)
                                ' Writing the number into the grid marks the row as used, so the
                                ' next slot picks the next blank row.
                                .Cells(FoundY, 1).Text = FoundX + 1
                                Exit For
                            End If
                        Next FoundY
                    End If

                Else
                    'Positions the user set still go to their own slot
                    FoundFeed = False
                    For FoundY = 0 To .Rows.Count - 1
                        If .Cells(FoundY, 1).Value = FoundX + 1 Then
                            newFeeds.Add(.Cells(FoundY, 0).Text)
                            newXVals.Add(FoundX)
                            FoundFeed = True
                            Exit For
                        End If
                    Next FoundY
                    'Any other slot is assigned the first blank row from the top
                    If FoundFeed = False Then
                        For FoundY = 0 To .Rows.Count - 1
                            If .Cells(FoundY, 1).Text = "" Then
                                newFeeds.Add(.Cells(FoundY, 0).Text)
                                newXVals.Add(FoundX)
                                .Cells(FoundY, 1).Text = FoundX + 1
                                Exit For
                            End If
                        Next FoundY
                    End If
                End If
            Next FoundX
        End With

        ' The save happens before the event, so listeners see the reordered recipe.
        OpCenter.ReorderRecipeFeeds(RecipeName, newFeeds, newXVals)
        RaiseEvent FeedsReordered(Me, System.EventArgs.Empty)
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmReorderRecipeFeeds_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
