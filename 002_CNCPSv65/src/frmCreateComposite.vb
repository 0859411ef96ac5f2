Imports CNCPS_Class_Library
Imports DevComponents.DotNetBar
Public Class frmCreateComposite
    Public Sub New()
        InitializeComponent()
        ' SetUp fills the checklist from the recipe named by curRecipe, so that recipe must be set
        ' before the form is created.
        Call SetUp()
    End Sub

    Public Sub SetUp()
        If (curRecipe = "") Then
            Me.Close()
        End If

        Me.Text = "Create Composite From " & curRecipe

        Me.chkFeeds.Items.Clear()

        Dim strFeedID As String

        'Add all Feeds in the current Recipe to the list:
        For i As Integer = 0 To (farm.Recipes(curRecipe).Feeds.Count - 1)
            strFeedID = farm.Recipes(curRecipe).FeedID(i)

            ' Only entries that test as clsFeed are added to the checklist.
            If TypeOf Farm.Feeds(strFeedID) Is clsFeed Then
                ' A feed starts checked when its dry-matter percent in the recipe is above zero.
                ' For example, 12.5 starts checked and 0 starts unchecked.
                If (farm.Recipes(curRecipe).perDM(strFeedID) > 0.0F) Then
                    Me.chkFeeds.Items.Add(strFeedID, True)
                Else
                    Me.chkFeeds.Items.Add(strFeedID, False)
                End If
            End If
        Next
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        'Loop through all items in the checkedlist box, and check them:
        For i As Integer = 0 To (Me.chkFeeds.Items.Count - 1)
            ' Select All checks zero-percent feeds too, but the create step leaves those out of
            ' the composite.
            Me.chkFeeds.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        'Loop through all items in the checkedlist box, and uncheck them:
        For i As Integer = 0 To (Me.chkFeeds.Items.Count - 1)
            Me.chkFeeds.SetItemCheckState(i, CheckState.Unchecked)
        Next
    End Sub

    Private Sub btnCreateComposite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateComposite.Click
        Dim tmpComposite As clsComposite
        Dim strFdrCmpDsc As String = "", strMsg As String = ""
        Dim tmpArray As New ArrayList
        Dim strFeedID As String, strCheckedID As String, intFound As Integer, blnFound As Boolean, strUserID As String, strFeedDate As String
        Dim tmpPercents As New ArrayList
        Dim sngDM As Single, sngTotalPercent As Single = 0.0

        'Get the ID for the new Feed:
        strFeedID = InputBox("Enter the name of this new composite feed:", "Create New Composite", "")
        ' blnFound is set when a farm feed or composite already has the name typed.
        For i As Integer = 0 To (Farm.Feeds.Count - 1)
            If (Farm.Feeds(i).Name = strFeedID) Then blnFound = True
        Next
        ' A blank or whitespace-only name ends the handler with no message.
        If (Trim(strFeedID) = "") Then
            Exit Sub
        ElseIf (blnFound = True) Then
            strMsg = "A composite with this name already exists.  Please try again."
            Call MsgBox(strMsg, MsgBoxStyle.Information, "Invalid Composite Name")
            Exit Sub
        ElseIf (CheckAlphaNumeric(strFeedID, True) = False) Then
            strMsg = "Feed names must contain at least one letter, and can only contain letters, numbers, and the underscore (_) character.  Please select another."
            Call MsgBox(strMsg, MsgBoxStyle.Information, "Invalid Composite Name")
            Exit Sub
        End If

        'Add all Feeds that are checkmarked to the new Composite:
        For i As Integer = 0 To (Me.chkFeeds.Items.Count - 1)
            ' A checked feed joins only if its recipe percent is above zero. Each member is added
            ' as a new object built from the farm entry, and its percent goes into tmpPercents at
            ' the same index, so the two lists stay paired. For example, checked A at 40 and B at
            ' 20 give members [A, B], percents [40, 20] and a total of 60.
            If Me.chkFeeds.GetItemChecked(i) Then
                strCheckedID = Me.chkFeeds.Items(i)
                sngDM = farm.Recipes(curRecipe).perDM(strCheckedID)
                If (sngDM > 0.0F) Then
                    If TypeOf Farm.Feeds(strCheckedID) Is clsFeed Then
                        tmpArray.Add(New clsFeed(CType(farm.Feeds(strCheckedID), clsFeed)))
                    ElseIf TypeOf Farm.Feeds(strCheckedID) Is clsComposite Then
                        tmpArray.Add(New clsComposite(farm.Feeds(strCheckedID)))
                    End If
                    tmpPercents.Add(sngDM)
                    sngTotalPercent += sngDM
                End If
            End If
        Next

        ' If every checked feed has a zero percent, nothing is built and the dialog stays open.
        If (tmpArray.Count = 0) Then
            strMsg = "No feeds have been selected for this composite.  Please try again."
            Call MsgBox(strMsg, MsgBoxStyle.Information, "No Feeds Selected")
        Else
            'Create the new composite object:
            strUserID = CNCPS_Main.Settings.UserID

            'Determine last number in use in the library, and increment it:
            intFound = 1
            blnFound = False
            ' The loop ends on the first call that returns False.
            Do Until (blnFound = True)
                'Create a unique ID based on the current date/time, with the number from 2 on:
                strFeedDate = "C" & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00") & If(intFound > 1, CStr(intFound), "")
                If FeedSourceAndIDPresentInLibrary(CNCPS_Main.UserFeedLibPathName, CNCPS_Main.FeedLibrariesPwd, strUserID, strFeedDate) = False Then
                    blnFound = True
                Else
                    intFound = intFound + 1
                End If
            Loop

            ' The description joins the name, the user ID and the time stamp. For example, feed
            ' Mix1 made on day 5 at 14:30 gets the stamp "C051430", giving "Mix1-user-C051430".
            strFdrCmpDsc = strFeedID & "-" & strUserID & "-" & strFeedDate

            ' Members and percents are passed together in matching order.
            tmpComposite = New clsComposite(strUserID, strFeedDate, strFeedID, tmpArray, tmpPercents)

            ' The composite goes into the farm's feeds first and then into the recipe at the
            ' summed percent. In the example above it enters at 60, the total its members held.
            Call AddFeedToFarm(tmpComposite)

            'Add Composite to Recipe:
            Call AddFeedToRecipe(curRecipe, tmpComposite, sngTotalPercent, -1)

            'Remove selected Feeds from Recipe:
            For i As Integer = 0 To (Me.chkFeeds.Items.Count - 1)
                ' Every checked item is removed from the recipe, including checked zero-percent
                ' feeds that were not put into the composite.
                If Me.chkFeeds.GetItemChecked(i) Then
                    strCheckedID = Me.chkFeeds.Items(i)
                    Call RemoveFeedFromRecipe(curRecipe, strCheckedID)
                End If
            Next

            ' The recipe and feed windows are refreshed only when they exist, so they show the new
            ' composite in place of its members.
            If Not (RecipesForm Is Nothing) Then Call RecipesForm.SetUp(curRecipe)
            If Not (FeedsForm Is Nothing) Then Call FeedsForm.SetUp()
            Call MainForm.EndProgress("")
            Call Me.Close()
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Call Me.Close()
    End Sub
End Class
