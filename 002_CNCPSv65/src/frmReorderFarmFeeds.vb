''' <summary>
''' Dialog listing every farm feed with an editable position column; clicking a row assigns or
''' clears a position, and OK turns the positions into a new farm feed order.
''' </summary>
Public Class frmReorderFarmFeeds

    ''' <summary>
    ''' SetUp runs in the constructor, so the grid is built from Farm.Feeds as it stands when the
    ''' dialog is created.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUp()

    End Sub

    ''' <summary>
    ''' Builds one row per farm feed, with the locked feed ID in column 0 and a blank whole-number
    ''' position from 1 to the feed count in column 1, then sizes the form to fit the rows.
    ''' </summary>
    Public Sub SetUp()

        Dim TCT As New FarPoint.Win.Spread.CellType.TextCellType
        Dim NCT As New FarPoint.Win.Spread.CellType.NumberCellType

        ' Sums the header height and each row height, plus 2 pixels apiece, and adds one extra row
        ' height as slack.
        Dim maxHeight As Integer = 0

        With NCT
            .DecimalPlaces = 0
            .MinimumValue = 1
            .MaximumValue = Farm.Feeds.Count
        End With

        With fpFeeds.Sheets(0)
            .Columns(0).Label = "Feed ID"
            .Columns(1).Label = "Position"
            'header height
            maxHeight += .ColumnHeader.Rows(0).Height + 2

            .Columns(0).CellType = TCT
            .Columns(1).CellType = NCT
            .Rows.Count = Farm.Feeds.Count

            Dim c As Integer
            For c = 0 To Farm.Feeds.Count - 1
                .Cells(c, 0).Text = Farm.FeedIDs(c)
                .Cells(c, 1).Text = ""
                maxHeight += .Rows(c).Height + 2
            Next

            maxHeight += .Rows(0).Height

            .Columns(0).Locked = True
            .Columns(1).Locked = False
        End With

        ' Example: a 20 pixel header and five 20 pixel rows give 22 + 110 + 20 = 152. 1.02 times
        ' that plus a 52 pixel bottom panel is about 207, which is used unless it reaches three
        ' quarters of the main form's client height.
        If 1.02 * maxHeight + panBottom.Height < 0.75 * CNCPS_Main.MainForm.ClientSize.Height Then
            Me.Height = 1.02 * maxHeight + panBottom.Height
        Else
            Me.Height = 0.75 * MainForm.ClientSize.Height
        End If

        'resize column
        ExtendFirstColumn(fpFeeds, 0)


    End Sub

    ''' <summary>
    ''' Toggles a row's position. A filled position is cleared, and an empty one gets the lowest
    ''' number from 1 up that no row holds yet, so with 1 and 3 taken a click assigns 2. The cell is
    ''' then locked against typing.
    ''' </summary>
    Private Sub fpFeeds_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeeds.CellClick
        Dim row As Integer = e.Row
        Dim pos As Integer = 0
        Dim inflag As Boolean = False

        With fpFeeds.Sheets(0)
            'allow input
            .Cells(row, 1).Locked = False

            'check if position has been filled; if yes, remove
            If Not (.Cells(row, 1).Value Is Nothing) Then
                .Cells(row, 1).Value = Nothing
                .Cells(row, 1).Locked = True
                Exit Sub
            Else
                Dim c, cc As Integer
                ' Candidate positions are tried in ascending order, each checked against every
                ' row; the first one not found is used.
                For c = 0 To Farm.Feeds.Count - 1
                    'search for position; must increment by 1 because zero based array
                    'an index of 0 means position 1 - duh!
                    'only take the first position
                    inflag = False
                    For cc = 0 To .Rows.Count - 1
                        If .Cells(cc, 1).Value = c + 1 Then
                            inflag = True
                            Exit For
                        End If
                    Next
                    'put in position if it is not already there
                    If Not inflag Then
                        pos = c + 1
                        .Cells(row, 1).Value = pos
                        .Cells(row, 1).Locked = True
                        Exit Sub
                    End If
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Builds the new order by walking positions 1 to N. Each position is taken from the row that
    ''' holds it; an unused position goes to the next row with a blank position in grid order.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim selFeeds As String = ""
        Dim cSelFeeds As New ArrayList
        'see if all feeds have been ordered
        Dim pos As Boolean = False
        Dim inPos As Boolean = False
        Dim inflag As Boolean = False
        'use an arraylist of integer to maintain original feed id positions
        Dim cSelNum As New ArrayList

        Dim r, f, i, j As Integer
        With fpFeeds.Sheets(0)
            For f = 0 To Farm.Feeds.Count - 1
                If Not pos Then
                    'search for positions; must increment FAM id by 1 because zero based array
                    'an index of 0 means position 1 - duh!
                    inPos = False
                    For r = 0 To .Rows.Count - 1
                        If .Cells(r, 1).Value = f + 1 Then
                            cSelFeeds.Add(.Cells(r, 0).Text)
                            ' cSelNum records the zero-based position index alongside each feed ID
                            ' in cSelFeeds, so both lists keep the same length and order.
                            cSelNum.Add(f)
                            inPos = True
                            Exit For
                        End If
                    Next
                    'if FAM not in position enter next available positions
                    If Not inPos Then
                        ' Once no row holds a higher position, the else branch fills every remaining
                        ' position from blank rows; for rows A=2, B blank, C=1, D blank the order
                        ' becomes C, A, B, D.
                        pos = True
                        For r = 0 To .Rows.Count - 1
                            If .Cells(r, 1).Text <> "" AndAlso .Cells(r, 1).Value > f + 1 Then
                                pos = False
                            End If
                        Next
                        For i = 0 To .Rows.Count - 1
                            If .Cells(i, 1).Text = "" Then
                                cSelFeeds.Add(.Cells(i, 0).Text)
                                cSelNum.Add(f)
                                ' Writing the position back fills the cell, so the same blank row
                                ' is not picked again for a later position.
                                .Cells(i, 1).Text = f + 1
                                Exit For
                            End If
                        Next
                    End If
                Else
                    'assign remaining FIDs by next available positions
                    For j = 0 To .Rows.Count - 1
                        If .Cells(j, 1).Text = "" Then
                            cSelFeeds.Add(.Cells(j, 0).Text)
                            cSelNum.Add(f)
                            .Cells(j, 1).Text = f + 1
                            Exit For
                        End If
                    Next
                End If
            Next
        End With

        'set new feed order
        ReorderFarmFeeds(cSelFeeds, cSelNum)


        'redo form
        If Not FeedsForm Is Nothing Then
            ' Rebuilds the feeds form, if it is open, so it shows the new order.
            FeedsForm.SetUp()
        End If
        'let's look natural
        MainForm.EndProgress("")
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmReorderFarmFeeds_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Clears the shared ReorderFarmFeedsForm reference; exceptions are ignored.
            ReorderFarmFeedsForm = Nothing
        Catch ex As Exception
        End Try
    End Sub

End Class
