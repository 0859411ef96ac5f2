Imports CNCPS_Class_Library

Public Class frmDeleteMultipleFeeds

    ''' <summary>
    ''' Raised only after the user confirms with OK and at least one item is ticked; handlers should
    ''' read Sources, SourceIDs and Names from the sender before the dialog closes.
    ''' </summary>
    Public Event FeedsSelectedForDeletion As EventHandler

    ''' <summary>
    ''' The three lists are parallel: position i in each belongs to the same ticked item. They stay
    ''' Nothing until Delete Feeds is clicked, and each click replaces them.
    ''' </summary>
    Private _Sources As ArrayList
    Private _SourceIDs As ArrayList
    Private _Names As ArrayList

    Public ReadOnly Property Sources() As ArrayList
        Get
            Return _Sources
        End Get
    End Property

    Public ReadOnly Property SourceIDs() As ArrayList
        Get
            Return _SourceIDs
        End Get
    End Property

    Public ReadOnly Property Names() As ArrayList
        Get
            Return _Names
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        SetUp()
    End Sub


    ''' <summary>
    ''' Clears the list first, so calling it again refills the list without duplicates.
    ''' </summary>
    Public Sub SetUp()
        Dim feedID As String = ""

        chkFarmFeeds.Items.Clear()

        If Not (Farm.Feeds Is Nothing) Then
            Dim iFeed As Integer
            For iFeed = 0 To Farm.Feeds.Count - 1
                ' Entries that are neither clsFeed nor clsComposite are skipped, so list positions
                ' need not match Farm.Feeds positions; deletion works from the parsed item text
                ' instead.
                If TypeOf (Farm.Feeds(iFeed)) Is clsFeed Then
                    Dim CurrentFeed As clsFeed = CType(Farm.Feeds(iFeed), clsFeed)
                    feedID = GetFeedID(CurrentFeed.Name, CurrentFeed.Source, CurrentFeed.SourceID)
                    chkFarmFeeds.Items.Add(feedID)
                    CurrentFeed = Nothing
                ElseIf TypeOf (Farm.Feeds(iFeed)) Is clsComposite Then
                    Dim CurrentFeed As clsComposite = CType(Farm.Feeds(iFeed), clsComposite)
                    feedID = GetFeedID(CurrentFeed.Name, CurrentFeed.Source, CurrentFeed.SourceID)
                    chkFarmFeeds.Items.Add(feedID)
                    CurrentFeed = Nothing
                End If
            Next
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnDeleteFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFeeds.Click
        Dim CheckedName As String = ""
        Dim Resp As MsgBoxResult = MsgBoxResult.Ok
        Dim Msg As String = "Are you sure you wish to delete these feeds?"
        Dim Title As String = "Confirm Multiple Feed Deletion"
        Dim FeedSource As String = ""
        Dim FeedSourceID As String = ""
        Dim FeedName As String = ""

        'instantiate new collections
        _Sources = New ArrayList
        _SourceIDs = New ArrayList
        _Names = New ArrayList

        'display the response
        Resp = MsgBox(Msg, CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, MsgBoxStyle), Title)

        ' On Cancel the three lists remain empty but not Nothing, and no event is raised.
        If Resp = MsgBoxResult.Ok Then
            Dim iFeed As Integer
            For iFeed = 0 To chkFarmFeeds.Items.Count - 1
                ' Walks the items in display order; for example, ticking items 0 and 2 of four
                ' gives three lists of two entries each.
                If chkFarmFeeds.GetItemChecked((iFeed)) = True Then
                    'get complete feed name with source
                    CheckedName = chkFarmFeeds.Items(iFeed).ToString

                    'parse out semicolon delimited text in string to individual values to be used when deleting the feed, add these to the exposed collections
                    FeedSource = CStr(GetSource(CheckedName))
                    ' Results are converted to strings before being stored, so every list holds
                    ' String values.
                    FeedSourceID = CStr(GetSourceID(CheckedName))
                    FeedName = CStr(GetFeedName(CheckedName))

                    _Sources.Add(FeedSource)
                    _SourceIDs.Add(FeedSourceID)
                    _Names.Add(FeedName)
                End If
            Next

            'raise an event on the main form to indicate that some feeds need to be deleted
            If CheckedName <> "" Then RaiseEvent FeedsSelectedForDeletion(Me, EventArgs.Empty)

            ' The close comes after RaiseEvent, so handlers run while the form and its lists still
            ' exist.
            Me.Close()
        Else
            Me.Close()
        End If


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
