Option Explicit On

Imports System.Math
Imports CNCPS_Class_Library
Imports CNCPS_Class_Library.clsMath
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmFeeds
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Asks for a name for the copy, repeating the prompt until checkAlphaNumeric accepts it. Then
    ''' CopyFeed copies the selected feed under the user's own source, keeping the original source
    ''' ID.
    ''' </summary>
    Private Sub con_tsmCopyFeed_Click(sender As Object, e As EventArgs) Handles con_tsmCopyFeed.Click
        Dim strPrompt As String
        Dim strTitle As String
        Dim strNew As String
        Dim valFound As Boolean
        Dim strOldID As String
        Dim strOld As String
        Dim strFdSrc As String
        Dim strNewID As String
        Dim strNewSrc As String
        Dim strNewSrcID As String
        Dim strFdSrcID As String
        Dim strFdName As String = ""
        Dim locFound As Boolean
        Dim strFd As String
        Dim strCurFd As String


        ' Rows 1 and 2 of the selected column identify the feed's source and source ID. Together
        ' with the name they form the feed's identity.
        strFd = CType(fpFeeds.ActiveSheet.Cells(1, selCol).Value, String)
        strCurFd = CType(fpFeeds.ActiveSheet.Cells(2, selCol).Value, String)


        valFound = False

        ' A button cell shows the name only as its Text and not as its Value, so both cell kinds
        ' have to be handled.
        If TypeOf fpFeeds.Sheets(0).Cells(0, selCol).CellType Is ButtonCellType Then
            Dim btn As ButtonCellType = CType(fpFeeds.Sheets(0).Cells(0, selCol).CellType, ButtonCellType)
            strFdName = btn.Text
            strOldID = GetFeedID(strFdName, strFd, strCurFd)
        Else
            strFdName = CType(fpFeeds.ActiveSheet.Cells(0, selCol).Value, String)
            strOldID = GetFeedID(strFdName, strFd, strCurFd)
        End If

        ' This prompt text is replaced by the naming rule after an invalid entry, so the next
        ' InputBox explains why the name was rejected.
        strOld = "Enter the name for this copy: "
        strNewSrc = Settings.UserID
        strNewSrcID = strCurFd

        Do While valFound = False
            strNew = InputBox(strOld, "Enter new feed name.", strFdName)
            ' Leaving the suggested name unchanged ends the command without copying. Otherwise the
            ' copy would clash with the original's name.
            If strNew = strFdName Then
                Exit Sub
            End If

            ' InputBox returns an empty string when the user presses Cancel, so an empty result
            ' means the user abandoned the command.
            If strNew = "" Or strNew = "Cancel" Then
                Exit Sub
            End If

            valFound = CNCPS_Main.checkAlphaNumeric(strNew, False)
            If valFound = False Then
                strOld = "Feed names must contain at least one letter, and can only contain letters, numbers, and the underscore (_) character.  Please select another."
                MsgBox(strOld, MsgBoxStyle.Information, "Invalid Feed Name")
            End If
        Loop

        ' The old identity is source, source ID and name; the new identity is the user ID as
        ' source, the same source ID and the validated name.
        CopyFeed(strFd, strCurFd, strFdName, strNewSrc, strNewSrcID, strNew)

    End Sub
    ''' <summary>
    ''' Reads the selected column's name, source and source ID the same way the other menu handlers
    ''' do, and passes them to Feed_Rename.
    ''' </summary>
    Private Sub con_tsmRenameFeed_Click(sender As Object, e As EventArgs) Handles con_tsmRenameFeed.Click
        Dim strFd As String
        Dim strCurFd As String
        Dim strFdName As String
        Dim strFdID As String
        strFd = CType(fpFeeds.ActiveSheet.Cells(1, selCol).Value, String)
        strCurFd = CType(fpFeeds.ActiveSheet.Cells(2, selCol).Value, String)
        If TypeOf fpFeeds.Sheets(0).Cells(0, selCol).CellType Is ButtonCellType Then
            Dim btn As ButtonCellType = CType(fpFeeds.Sheets(0).Cells(0, selCol).CellType, ButtonCellType)
            strFdName = btn.Text
            strFdID = GetFeedID(strFdName, strFd, strCurFd)
        Else
            strFdName = CType(fpFeeds.ActiveSheet.Cells(0, selCol).Value, String)
            strFdID = GetFeedID(strFdName, strFd, strCurFd)
        End If
        Feed_Rename(strFdName, strFd, strCurFd)
    End Sub
    Private Sub con_tsmFA_Click(sender As Object, e As EventArgs) Handles con_tsmFA.Click
        Dim strFdID As String
        Dim strFd As String
        Dim strCurFd As String
        Dim strFdName As String

        Dim objfeed As Object

        strFd = CType(fpFeeds.ActiveSheet.Cells(1, selCol).Value, String)
        strCurFd = CType(fpFeeds.ActiveSheet.Cells(2, selCol).Value, String)
        objfeed = Nothing

        If TypeOf fpFeeds.Sheets(0).Cells(0, selCol).CellType Is ButtonCellType Then
            Dim btn As ButtonCellType = CType(fpFeeds.Sheets(0).Cells(0, selCol).CellType, ButtonCellType)
            strFdName = btn.Text
            strFdID = GetFeedID(strFdName, strFd, strCurFd)
        Else
            strFdName = CType(fpFeeds.ActiveSheet.Cells(0, selCol).Value, String)
            strFdID = GetFeedID(strFdName, strFd, strCurFd)
        End If

        ' The ID that GetFeedID builds from name, source and source ID is the key into Farm.Feeds.
        objfeed = CNCPS_Main.Farm.Feeds(strFdID)

        ' A composite report needs SetUp before it is shown. If the entry is neither type, no
        ' dialog opens, but the preview settings below still run.
        If TypeOf objfeed Is clsFeed Then
            dlgFA_Report = New frmFeedAnalysisReport
            dlgFA_Report.Feed = CType(objfeed, clsFeed)
            dlgFA_Report.ShowDialog()


        ElseIf TypeOf objfeed Is clsComposite Then
            dlgCA_Report = New frmCompositeAnalysisReport
            dlgCA_Report.Feed = CType(objfeed, clsComposite)
            dlgCA_Report.SetUp()
            dlgCA_Report.ShowDialog()

        End If
        ppdFeedAnalysis.PreviewOutlineView.Visible = False
        ppdFeedAnalysis.BringToFront()

    End Sub
    ''' <summary>
    ''' Shows the feed ID in the confirmation box. DeleteFeed runs only when the user answers Ok,
    ''' and Cancel leaves everything unchanged.
    ''' </summary>
    Private Sub con_tsmDeleteFeed_Click(sender As Object, e As EventArgs) Handles con_tsmDeleteFeed.Click
        Dim strFdID As String
        Dim strMsg As String
        Dim strFd As String
        Dim strCurFd As String
        Dim strFdName As String
        Dim answer As MsgBoxResult

        strFd = CType(fpFeeds.ActiveSheet.Cells(1, selCol).Value, String)
        strCurFd = CType(fpFeeds.ActiveSheet.Cells(2, selCol).Value, String)

        If TypeOf fpFeeds.Sheets(0).Cells(0, selCol).CellType Is ButtonCellType Then
            Dim btn As ButtonCellType = CType(fpFeeds.Sheets(0).Cells(0, selCol).CellType, ButtonCellType)
            strFdName = btn.Text
            strFdID = GetFeedID(strFdName, strFd, strCurFd)
        Else
            strFdName = CType(fpFeeds.ActiveSheet.Cells(0, selCol).Value, String)
            strFdID = GetFeedID(strFdName, strFd, strCurFd)
        End If

        strMsg = "Are you sure you wish to delete Feed:  " & strFdID & "?"

        answer = MsgBox(strMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Confirm Feed Deletion")

        If answer = MsgBoxResult.Ok Then
            DeleteFeed(strFd, strCurFd, strFdName)
        End If
    End Sub
    ''' <summary>
    ''' Copies the selected farm feed into the user feed library after a warning that an entry with
    ''' the same Feed-ID gets its components replaced.
    ''' </summary>
    Private Sub con_tsmTransferFeedToUFL_Click(sender As Object, e As EventArgs) Handles con_tsmTransferFeedToUFL.Click
        Dim strMsg As String
        Dim strFdID As String
        Dim strFd As String
        Dim strCurFd As String
        Dim strFdName As String
        Dim answer As MsgBoxResult

        strFd = CType(fpFeeds.ActiveSheet.Cells(1, selCol).Value, String)
        strCurFd = CType(fpFeeds.ActiveSheet.Cells(2, selCol).Value, String)

        If TypeOf fpFeeds.Sheets(0).Cells(0, selCol).CellType Is ButtonCellType Then
            Dim btn As ButtonCellType = CType(fpFeeds.Sheets(0).Cells(0, selCol).CellType, ButtonCellType)
            strFdName = btn.Text
            strFdID = GetFeedID(strFdName, strFd, strCurFd)
        Else
            strFdName = CType(fpFeeds.ActiveSheet.Cells(0, selCol).Value, String)
            strFdID = GetFeedID(strFdName, strFd, strCurFd)
        End If

        strMsg = "NOTE:  If a feed with the same Feed-ID: " & strFdID & "  already exists in the UFL, its components will be replaced with those of the version you are transferring." + vbCrLf + vbCrLf + "Do you wish to continue?"

        answer = MsgBox(strMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Confirm Feed Transfer")

        If answer = MsgBoxResult.Ok Then
            ' The main menu and toolbar are disabled so that no other command can start during the
            ' transfer. Finally re-enables them even when the transfer throws, and in that case
            ' the exception message replaces "Transfer Complete".
            CNCPS_Main.MainForm.MenuStrip.Enabled = False
            CNCPS_Main.MainForm.ToolStrip.Enabled = False
            Try
                TransferFarmFeedToUFL(strFd, strCurFd, strFdName)
                MsgBox("Transfer Complete", MsgBoxStyle.OkOnly, "Transfer Feed To User Feed Library")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                CNCPS_Main.MainForm.MenuStrip.Enabled = True
                CNCPS_Main.MainForm.ToolStrip.Enabled = True
            End Try
        End If
    End Sub
    ''' <summary>
    ''' DeleteFeedCol reaches the spreadsheet through CNCPS_Main.FeedsForm, so that shared reference
    ''' is cleared here when the form closes. Any exception from the assignment is ignored.
    ''' </summary>
    Private Sub frmFeeds_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        fpFeeds.EditMode = False
        Feeds_holdVal = Nothing
        Try
            CNCPS_Main.FeedsForm = Nothing
        Catch ex As Exception
        End Try
    End Sub
    Private Sub tsmCloseForm_Click(sender As Object, e As EventArgs) Handles tsmCloseForm.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the selection dialog modally and deletes the chosen feeds after it closes.
    ''' DeleteMultipleFeeds returns the IDs it could not delete, which are reported as in use.
    ''' </summary>
    Private Sub tsmDeleteMultipleFeeds_Click(sender As Object, e As EventArgs) Handles tsmDeleteMultipleFeeds.Click

        Dim message As String = "Are you sure you wish to delete these feeds?"
        Dim answer As MsgBoxResult
        Dim FeedIDsNotDeleted As New ArrayList

        Srcs = Nothing
        dlgDMF = New frmDeleteMultipleFeeds
        dlgDMF.ShowDialog()

        If Not Srcs Is Nothing Then

            FeedIDsNotDeleted = CNCPSv65.DeleteMultipleFeeds(Srcs, SrcIDs, FdNames)

            If FeedIDsNotDeleted.Count > 0 Then
                message = "The following feeds are currently in use and could not be deleted:  "
                ' Builds a comma-separated list. The first ID is added alone and each later ID
                ' gets ", " in front, with "." after the last one. For example, A, B and C give
                ' "A, B, C."
                For i As Integer = 0 To FeedIDsNotDeleted.Count - 1
                    If i = 0 Then
                        message = message & FeedIDsNotDeleted(i)
                    ElseIf i < FeedIDsNotDeleted.Count - 1 Then
                        message = message & ", " & FeedIDsNotDeleted(i)
                    Else
                        If FeedIDsNotDeleted.Count - 1 > 0 Then
                            message = message & ", " & FeedIDsNotDeleted(i) & "."
                        Else
                            message = message & "."
                        End If
                    End If
                Next
                MsgBox(message, MsgBoxStyle.Information, "Delete Multiple Feeds")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Captures the dialog's Sources, SourceIDs and Names lists while the dialog is still open, so
    ''' they are available once ShowDialog returns.
    ''' </summary>
    Private Sub dlgDMF_FeedsSelectedForDeletion(sender As Object, e As EventArgs) Handles dlgDMF.FeedsSelectedForDeletion
        Srcs = New ArrayList
        SrcIDs = New ArrayList
        FdNames = New ArrayList

        Srcs = dlgDMF.Sources
        SrcIDs = dlgDMF.SourceIDs
        FdNames = dlgDMF.Names
    End Sub

    ''' <summary>
    ''' Removes a feed's column by scanning columns from 1 and matching each column's name, source
    ''' and source ID against the arguments. After a removal the scan restarts at column 1, so every
    ''' matching column goes. When DeletingComposite is true, the matching composite column and the
    ''' numConstCols columns after it are removed.
    ''' </summary>
    Public Sub DeleteFeedCol(ByVal Source As String, ByVal SourceID As String, ByVal Name As String, ByVal DeletingComposite As Boolean, Optional ByVal numConstCols As Integer = 0)
        Dim fdid, fdSrc, fdSrcID, fdNM As String
        fdSrc = ""
        fdSrcID = ""
        fdNM = ""
        Dim delFndID, curFnd As String
        Dim j As Integer = 0
        Dim CurIsComposite As Boolean = False
        ' For the column being deleted, compositeness is taken from DeletingComposite and not from
        ' a Farm.Feeds lookup.
        delFndID = GetFeedID(Name, Source, SourceID)
        fdid = ""
        Feeds_holdVal = Nothing
        If Me.fpFeeds.EditingControl IsNot Nothing Then Me.fpFeeds.EditingControl.Text = ""
        With fpFeeds.Sheets(0)
            If .ColumnCount > 0 Then
                ' Scanning starts at column 1; column 0 is never examined or removed.
                j = 1
                Do While True
                    ' The button-cell check goes through CNCPS_Main.FeedsForm, so that reference
                    ' must be set while this method runs.
                    If TypeOf CNCPS_Main.FeedsForm.fpFeeds.Sheets(0).Cells(0, j).CellType Is ButtonCellType Then
                        Dim btn As ButtonCellType = CType(CNCPS_Main.FeedsForm.fpFeeds.Sheets(0).Cells(0, j).CellType, ButtonCellType)
                        fdNM = btn.Text
                    Else
                        fdNM = CType(.Cells(0, j).Value, String)
                    End If
                    fdSrc = CType(.Cells(1, j).Value, String)
                    fdSrcID = CType(.Cells(2, j).Value, String)
                    fdid = GetFeedID(fdNM, fdSrc, fdSrcID)


                    If fdid <> delFndID Then

                        If TypeOf (Farm.Feeds(fdid)) Is clsFeed Then
                            CurIsComposite = False
                        ElseIf TypeOf (Farm.Feeds(fdid)) Is clsComposite Then
                            CurIsComposite = True
                        End If

                    Else
                        CurIsComposite = DeletingComposite
                    End If

                    ' An empty name ends the scan. Setting j to 1000000 makes the bound check
                    ' below exit the loop.
                    If fdNM = "" Then
                        j = 1000000
                    Else
                        If CurIsComposite = True Then 'Ignore the composite Feed itself, and go on to its ingredients
                            If DeletingComposite = False Then
                                ' A composite column is followed by one column per ingredient, and
                                ' those columns are skipped. For example, a composite at column 4
                                ' with NumFeeds = 3 moves j to 8, past ingredient columns 5 to 7.
                                j += 1 + DirectCast(Farm.Feeds(fdid), clsComposite).NumFeeds
                            ElseIf Source = fdSrc And SourceID = fdSrcID And Name = fdNM Then  'If DeletingComposite = True then remove the Composite Feed along with all of its ingredients.
                                ' With the default numConstCols of 0, only the composite's own
                                ' column is removed.
                                .RemoveColumns(j, 1 + numConstCols) 'remove composite feed
                                ' Removing columns shifts the indices of the later columns, so the
                                ' scan restarts from column 1.
                                j = 1
                            Else
                                j += 1 + DirectCast(Farm.Feeds(fdid), clsComposite).NumFeeds
                            End If
                        Else
                            If Source = fdSrc And SourceID = fdSrcID And Name = fdNM Then
                                .RemoveColumns(j, 1) 'remove feed
                                j = 1
                            Else
                                j += 1
                            End If
                        End If
                    End If
                    ' Ends the loop once j passes the last column index. This also applies after
                    ' the 1000000 sentinel.
                    If j > .Columns.Count - 1 Then Exit Do
                Loop
            End If
        End With
        ' Rebuilds the feed menus to match the remaining columns.
        SetUpFeedsMenus()
    End Sub

End Class
