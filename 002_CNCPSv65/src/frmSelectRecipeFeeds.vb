Imports CNCPS_Class_Library
Imports FarPoint.Win.Spread

''' <summary>
''' Keeps two lists: the farm's feeds and the recipe's feeds. SetUp draws one checkbox row per farm
''' feed. Clicking a box or pressing Select All changes the recipe list in place and then raises an
''' event. Handlers read the row that triggered the event from the selected* properties.
''' </summary>
Public Class frmSelectRecipeFeeds

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Raised after a row is ticked, by a click or by Select All, once the recipe list already
    ''' holds that feed. The args are always EventArgs.Empty, so handlers learn which feed it was
    ''' from selectedFeedName, selectedSource, selectedSourceID and selectedFeedID.
    ''' </summary>
    Public Event FeedSelected As System.EventHandler
    ''' <summary>
    ''' Raised after a row is unticked and any matching recipe entry is removed. It fires even when
    ''' no entry matched.
    ''' </summary>
    Public Event FeedDeSelected As System.EventHandler

    ''' <summary>
    ''' Both lists hold clsFeed or clsComposite objects. Matching ignores any other type, and SetUp
    ''' leaves the text cells of such a row blank.
    ''' </summary>
    Private _FarmFeeds As ArrayList
    Private _RecipeFeeds As ArrayList
    ''' <summary>
    ''' These four fields record the last row clicked or selected. _selectedFeedID is built as
    ''' Name-Source-SourceID, so "Corn", "Lab" and "12" give "Corn-Lab-12".
    ''' </summary>
    Private _selectedSource As String
    Private _selectedSourceID As String
    Private _selectedFeedName As String
    Private _selectedFeedID As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        _FarmFeeds = New ArrayList()
        _RecipeFeeds = New ArrayList()
    End Sub

    ''' <summary>
    ''' The setter copies each element into the existing list rather than keeping the caller's list.
    ''' The getter returns the internal list, so after the dialog closes a caller sees every add and
    ''' remove made here. Assigning Nothing fails at Value.Count.
    ''' </summary>
    Public Property FarmFeeds() As ArrayList
        Get
            Return _FarmFeeds
        End Get
        Set(ByVal Value As ArrayList)
            _FarmFeeds.Clear()
            For i As Integer = 0 To Value.Count - 1
                _FarmFeeds.Add(Value(i))
            Next
        End Set
    End Property
    ''' <summary>
    ''' Indexed access to one element. An index outside 0 to Count-1 makes ArrayList throw.
    ''' </summary>
    Public Property FarmFeeds(ByVal x As Integer) As Object
        Get
            Return _FarmFeeds(x)
        End Get
        Set(ByVal Value As Object)
            _FarmFeeds(x) = Value
        End Set
    End Property
    ''' <summary>
    ''' Works like FarmFeeds. This is the list that the click handler and Select All add to and
    ''' remove from.
    ''' </summary>
    Public Property RecipeFeeds() As ArrayList
        Get
            Return _RecipeFeeds
        End Get
        Set(ByVal Value As ArrayList)
            _RecipeFeeds.Clear()
            For i As Integer = 0 To Value.Count - 1
                _RecipeFeeds.Add(Value(i))
            Next
        End Set
    End Property
    Public Property RecipeFeeds(ByVal x As Integer) As Object
        Get
            Return _RecipeFeeds(x)
        End Get
        Set(ByVal Value As Object)
            _RecipeFeeds(x) = Value
        End Set
    End Property
    ReadOnly Property selectedSource() As String
        Get
            Return _selectedSource
        End Get
    End Property
    ReadOnly Property selectedSourceID() As String
        Get
            Return _selectedSourceID
        End Get
    End Property
    ReadOnly Property selectedFeedName() As String
        Get
            Return _selectedFeedName
        End Get
    End Property
    ReadOnly Property selectedFeedID() As String
        Get
            Return _selectedFeedID
        End Get
    End Property

    ''' <summary>
    ''' Call SetUp after assigning FarmFeeds and RecipeFeeds and before showing the form. If the
    ''' farm list is empty it returns before any grid or caption setup. Grid row k always
    ''' corresponds to FarmFeeds(k).
    ''' </summary>
    Public Sub SetUp()
        If FarmFeeds.Count = 0 Then Exit Sub
        fpFeeds.Font = Settings.ProgramFont
        fpFeeds.Sheets(0).AlternatingRows.Item(0).BackColor = Settings.OddRowColor
        fpFeeds.Sheets(0).AlternatingRows.Item(1).BackColor = Settings.EvenRowColor

        fpFeeds.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell
        fpFeeds.Sheets(0).RowHeader.Visible = False
        ' Setting the row count to zero means a second call rebuilds the grid instead of appending
        ' to it.
        fpFeeds.Sheets(0).Rows.Count = 0
        fpFeeds.Sheets(0).Columns.Count = 4
        fpFeeds.Sheets(0).ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke

        fpFeeds.Sheets(0).Columns(0).Label = " "
        fpFeeds.Sheets(0).Columns(1).Label = "FeedName"
        fpFeeds.Sheets(0).Columns(2).Label = "Source"
        fpFeeds.Sheets(0).Columns(3).Label = "SourceID"

        fpFeeds.Sheets(0).Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        fpFeeds.Sheets(0).Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        fpFeeds.Sheets(0).Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        fpFeeds.Sheets(0).Columns(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center


        'Put the whole farm feed list in the spreadsheet
        Dim cbox As FarPoint.Win.Spread.CellType.CheckBoxCellType
        If FarmFeeds.Count > 0 Then
            Dim blnIsRecipeFeed As Boolean
            For k As Integer = 0 To FarmFeeds.Count - 1
                ' Each row gets a new two-state checkbox cell type, so a cell is only ever ticked
                ' or unticked.
                cbox = New FarPoint.Win.Spread.CellType.CheckBoxCellType
                cbox.ThreeState = False
                fpFeeds.Sheets(0).Rows.Count += 1
                blnIsRecipeFeed = False
                ' A farm entry counts as in the recipe only when a recipe entry of the same class
                ' has an equal ID. A clsFeed and a clsComposite that share an ID do not match. The
                ' search scans the whole recipe list for every farm row.
                If RecipeFeeds.Count > 0 Then
                    For q As Integer = 0 To RecipeFeeds.Count - 1
                        If TypeOf (Me.RecipeFeeds(q)) Is clsFeed And TypeOf (Me.FarmFeeds(k)) Is clsFeed Then
                            If CType(Me.RecipeFeeds(q), clsFeed).ID = CType(Me.FarmFeeds(k), clsFeed).ID Then
                                blnIsRecipeFeed = True
                                Exit For
                            End If
                        ElseIf TypeOf (Me.RecipeFeeds(q)) Is clsComposite And TypeOf (Me.FarmFeeds(k)) Is clsComposite Then
                            If CType(Me.RecipeFeeds(q), clsComposite).ID = CType(Me.FarmFeeds(k), clsComposite).ID Then
                                blnIsRecipeFeed = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' Both branches unlock the row; only the tick value differs. The click handler
                ' casts this value to Boolean, so 1 reads as ticked and 0 as unticked.
                fpFeeds.Sheets(0).Cells(k, 0).CellType = cbox
                If blnIsRecipeFeed Then
                    fpFeeds.Sheets(0).Cells(k, 0).Value = 1
                    fpFeeds.Sheets(0).Rows(k).Locked = False
                Else
                    fpFeeds.Sheets(0).Cells(k, 0).Value = 0
                    fpFeeds.Sheets(0).Rows(k).Locked = False
                End If
                If TypeOf (FarmFeeds(k)) Is clsFeed Then
                    fpFeeds.Sheets(0).Cells(k, 1).Value = CType(Me.FarmFeeds(k), clsFeed).Name
                    fpFeeds.Sheets(0).Cells(k, 2).Value = CType(Me.FarmFeeds(k), clsFeed).Source
                    fpFeeds.Sheets(0).Cells(k, 3).Value = CType(Me.FarmFeeds(k), clsFeed).SourceID
                ElseIf TypeOf (FarmFeeds(k)) Is clsComposite Then
                    fpFeeds.Sheets(0).Cells(k, 1).Value = CType(Me.FarmFeeds(k), clsComposite).Name
                    fpFeeds.Sheets(0).Cells(k, 2).Value = CType(Me.FarmFeeds(k), clsComposite).Source
                    fpFeeds.Sheets(0).Cells(k, 3).Value = CType(Me.FarmFeeds(k), clsComposite).SourceID
                End If
            Next
        End If
        ' The name and source columns are set to 110% of their preferred width, so a preferred
        ' width of 100 gives 110.
        fpFeeds.Height = SizeSpreadToRows(fpFeeds, 330, False)
        fpFeeds.Sheets(0).Columns(1).Width = 1.1 * fpFeeds.Sheets(0).Columns(1).GetPreferredWidth()
        fpFeeds.Sheets(0).Columns(2).Width = 1.1 * fpFeeds.Sheets(0).Columns(2).GetPreferredWidth()
        ExtendLastColumn(fpFeeds, 0)

        Me.Text = "Select Recipe Feeds"
        btnSelectAll.Text = "Select All"
        btnDone.Text = "Done"
        btnViewTransferFeeds.Text = "View Transfer Feeds"
    End Sub

    ''' <summary>
    ''' Only clicks in column 0, the checkbox, do anything. The row's three text cells are joined
    ''' into the same Name-Source-SourceID key used for Farm.Feeds. The cell's value after the click
    ''' decides between adding and removing.
    ''' </summary>
    Private Sub fpFeeds_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeeds.ButtonClicked
        If e.Column <> 0 Then Exit Sub
        Dim strFeedName As String
        Dim strSource As String
        Dim strSourceID As String
        Dim strFeedID As String
        strFeedName = fpFeeds.ActiveSheet.Cells(e.Row, 1).Value
        strSource = fpFeeds.ActiveSheet.Cells(e.Row, 2).Value
        strSourceID = fpFeeds.ActiveSheet.Cells(e.Row, 3).Value
        strFeedID = strFeedName & "-" & strSource & "-" & strSourceID
        If CType(fpFeeds.ActiveSheet.Cells(e.Row, e.Column).Value, Boolean) Then
            _selectedFeedName = strFeedName
            _selectedSource = strSource
            _selectedSourceID = strSourceID
            _selectedFeedID = strFeedID

            ' A recipe entry matches only if its ID equals the composed key string. A matching
            ' entry stops the feed from being added a second time.
            Dim blnIsRecipeFeed As Boolean
            blnIsRecipeFeed = False
            If _RecipeFeeds.Count > 0 Then
                For i As Integer = 0 To _RecipeFeeds.Count - 1
                    If TypeOf (Me.RecipeFeeds(i)) Is clsFeed Then
                        If CType(Me.RecipeFeeds(i), clsFeed).ID = strFeedID Then
                            blnIsRecipeFeed = True
                            Exit For
                        End If
                    ElseIf TypeOf (Me.RecipeFeeds(i)) Is clsComposite Then
                        If CType(Me.RecipeFeeds(i), clsComposite).ID = strFeedID Then
                            blnIsRecipeFeed = True
                            Exit For
                        End If
                    End If
                Next
            End If
            If blnIsRecipeFeed = False Then
                ' The object added is the one Farm.Feeds returns for the composed key, not the
                ' FarmFeeds entry shown in this row.
                _RecipeFeeds.Add(Farm.Feeds(strFeedID))
            End If

            ' This fires even when the feed was already in the recipe and nothing was added.
            RaiseEvent FeedSelected(Me, System.EventArgs.Empty)
        Else
            _selectedFeedName = strFeedName
            _selectedSource = strSource
            _selectedSourceID = strSourceID
            _selectedFeedID = strFeedID

            Dim blnIsRecipeFeed As Boolean
            ' The value -1 is only a placeholder. RemoveAt runs only after a match sets a real
            ' index. Only the first matching entry is removed, so any duplicates stay.
            Dim intRecipeIndex As Integer = -1
            blnIsRecipeFeed = False
            If _RecipeFeeds.Count > 0 Then
                For i As Integer = 0 To _RecipeFeeds.Count - 1
                    If TypeOf (Me.RecipeFeeds(i)) Is clsFeed Then
                        If CType(Me.RecipeFeeds(i), clsFeed).ID = strFeedID Then
                            blnIsRecipeFeed = True
                            intRecipeIndex = i
                            Exit For
                        End If
                    ElseIf TypeOf (Me.RecipeFeeds(i)) Is clsComposite Then
                        If CType(Me.RecipeFeeds(i), clsComposite).ID = strFeedID Then
                            blnIsRecipeFeed = True
                            intRecipeIndex = i
                            Exit For
                        End If
                    End If
                Next
            End If
            If blnIsRecipeFeed = True Then
                _RecipeFeeds.RemoveAt(intRecipeIndex)
            End If


            ' This fires whether or not an entry was removed.
            RaiseEvent FeedDeSelected(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub btnViewTransferFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewTransferFeeds.Click
        ' The transfer feeds form is opened before this dialog closes.
        ShowTransferFeedsForm()
        Me.Close()
    End Sub
    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every row is walked, and rows already ticked are skipped. Each unticked row goes through the
    ''' same add logic as a click and raises its own FeedSelected, with the selected* fields set to
    ''' that row first. When the loop ends, those fields hold the last row it ticked.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        If fpFeeds.Sheets(0).Rows.Count > 0 Then
            For r As Integer = 0 To fpFeeds.Sheets(0).Rows.Count - 1
                ' Rows SetUp marked unticked hold 0, and this loose comparison treats 0 as equal
                ' to False. The form has a single sheet, so ActiveSheet below is Sheets(0).
                If fpFeeds.Sheets(0).Cells(r, 0).Value = False Then
                    'If this row is not yet selected, select it
                    Dim strFeedName As String = fpFeeds.ActiveSheet.Cells(r, 1).Value
                    Dim strSource As String = fpFeeds.ActiveSheet.Cells(r, 2).Value
                    Dim strSourceID As String = fpFeeds.ActiveSheet.Cells(r, 3).Value
                    Dim strFeedID As String = strFeedName & "-" & strSource & "-" & strSourceID
                    _selectedFeedName = strFeedName
                    _selectedSource = strSource
                    _selectedSourceID = strSourceID
                    _selectedFeedID = strFeedID

                    Dim blnIsRecipeFeed As Boolean
                    blnIsRecipeFeed = False
                    If _RecipeFeeds.Count > 0 Then
                        For i As Integer = 0 To _RecipeFeeds.Count - 1
                            If TypeOf (Me.RecipeFeeds(i)) Is clsFeed Then
                                If CType(Me.RecipeFeeds(i), clsFeed).ID = strFeedID Then
                                    blnIsRecipeFeed = True
                                    Exit For
                                End If
                            ElseIf TypeOf (Me.RecipeFeeds(i)) Is clsComposite Then
                                If CType(Me.RecipeFeeds(i), clsComposite).ID = strFeedID Then
                                    blnIsRecipeFeed = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    If blnIsRecipeFeed = False Then
                        _RecipeFeeds.Add(Farm.Feeds(strFeedID))
                    End If


                    RaiseEvent FeedSelected(Me, System.EventArgs.Empty)
                    ' The box is ticked only after the event, so a handler that reads the grid
                    ' during FeedSelected still sees this row unticked.
                    fpFeeds.Sheets(0).Cells(r, 0).Value = True
                End If
            Next
        End If

    End Sub
End Class
