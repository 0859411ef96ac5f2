Imports CNCPS_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmFeeds
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Scans every column from 1, because column 0 holds the row labels. Rows 0, 1 and 2 of a
    ''' column must match the name, source and source ID. All matching column indexes are collected,
    ''' so duplicates return several entries and no match returns an empty list.
    ''' </summary>
    Public Function GetFeedCol(ByVal Source As String, ByVal SourceID As String, ByVal Name As String) As ArrayList
        Dim result As Integer = -1
        Dim SheetName As String
        Dim cols As New ArrayList
        With fpFeeds.Sheets(0)
            Dim c As ButtonCellType
            For i As Integer = 1 To .Columns.Count - 1
                ' A composite feed's header cell is a button whose caption holds the feed name.
                ' Its Value holds the button state instead.
                If TypeOf fpFeeds.Sheets(0).Cells(0, i).CellType Is ButtonCellType Then
                    c = fpFeeds.Sheets(0).Cells(0, i).CellType
                    SheetName = c.Text
                Else
                    SheetName = .Cells(0, i).Value
                End If
                If SheetName = Name Then
                    If .Cells(1, i).Value = Source Then
                        If .Cells(2, i).Value = SourceID Then
                            result = i
                            cols.Add(result)
                        End If
                    End If
                End If
            Next i
        End With

        Return cols
    End Function

    ''' <summary>
    ''' Finds the price and vitamin rows by their column-0 labels, then relabels them for the
    ''' current unit system and rewrites each plain feed's values. Both the metric and the imperial
    ''' label are accepted, so it works whichever set is currently shown.
    ''' </summary>
    Public Sub ChangeUnits()

        Dim Base As Integer = 0
        Dim Vit_A As Integer = 0
        Dim VitD As Integer = 0
        Dim VitE As Integer = 0
        With fpFeeds.Sheets(0)

            For i As Integer = 0 To .Rows.Count - 1
                ' The price label includes the configured currency units, so the match only
                ' succeeds for labels built with the current currency. A row that is never matched
                ' leaves its index at 0.
                If .Cells(i, 0).Value = "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/MT)" Or .Cells(i, 0).Value = "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/Ton)" Then
                    Base = i
                ElseIf .Cells(i, 0).Value = "Vit-A (KIU/kg)" Or .Cells(i, 0).Value = "Vit-A (KIU/lb)" Then
                    Vit_A = i
                ElseIf .Cells(i, 0).Value = "Vit-D (KIU/kg)" Or .Cells(i, 0).Value = "Vit-D (KIU/lb)" Then
                    VitD = i
                ElseIf .Cells(i, 0).Value = "Vit-E (IU/kg)" Or .Cells(i, 0).Value = "Vit-E (IU/lb)" Then
                    VitE = i
                    ' The search stops at the Vit-E row. The price, Vit-A and Vit-D rows must come
                    ' before it, or their index stays 0 and row 0 gets relabelled instead.
                    Exit For
                End If
            Next i
        End With
        With fpFeeds.Sheets(0)
            If CNCPS_Main.Settings.Metric Then
                .Cells(Base, 0).Value = "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/MT)"
                .Cells(Vit_A, 0).Value = "Vit-A (KIU/kg)"
                .Cells(VitD, 0).Value = "Vit-D (KIU/kg)"
                .Cells(VitE, 0).Value = "Vit-E (IU/kg)"
            Else
                .Cells(Base, 0).Value = "Base Price (" & CNCPS_Main.Settings.CurrencyUnits & "/Ton)"
                .Cells(Vit_A, 0).Value = "Vit-A (KIU/lb)"
                .Cells(VitD, 0).Value = "Vit-D (KIU/lb)"
                .Cells(VitE, 0).Value = "Vit-E (IU/lb)"
            End If
            ' Rebuilds each column's feed ID from the three header rows. The loop stops at the
            ' first column whose ID comes back empty, so columns after it are not refreshed.
            For i As Integer = 1 To .Columns.Count - 1
                Dim Name As String = .Cells(0, i).Value
                Dim Source As String = .Cells(1, i).Value
                Dim SourceID As String = .Cells(2, i).Value
                Dim thisFd As String = OpCenter.GetFeedID(Name, Source, SourceID)
                If thisFd = "" Then Exit For
                ' Only plain feeds are rewritten. Composite columns keep their current values.
                If TypeOf CNCPS_Main.Farm.Feeds(thisFd) Is clsFeed Then
                    .Cells(Base, i).Value = DisplayPerTon(CType(CNCPS_Main.Farm.Feeds(thisFd), clsFeed).BasePrice)
                    .Cells(Vit_A, i).Value = DisplayPerWeight(CType(CNCPS_Main.Farm.Feeds(thisFd), clsFeed).VitA)
                    .Cells(VitD, i).Value = DisplayPerWeight(CType(CNCPS_Main.Farm.Feeds(thisFd), clsFeed).VitD)
                    .Cells(VitE, i).Value = DisplayPerWeight(CType(CNCPS_Main.Farm.Feeds(thisFd), clsFeed).VitE)

                End If
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the Copy, Rename, Transfer and Delete dropdowns from the farm's feed IDs. The
    ''' dropdowns are cleared first so repeated calls do not stack duplicates, which means this must
    ''' be re-run whenever feeds are added, renamed or removed.
    ''' </summary>
    Public Sub SetUpFeedsMenus()

        tsmCopyFeed.DropDownItems.Clear()
        tsmRenameFeed.DropDownItems.Clear()
        tsmTransferFeedToUFL.DropDownItems.Clear()
        tsmDeleteFeed.DropDownItems.Clear()

        ' With no farm feeds, all four dropdowns stay empty.
        If CNCPS_Main.Farm.Feeds.Count > 0 Then

            ' Indexes FeedIDs with the same range as Feeds, so the two collections must have the
            ' same count.
            For i As Integer = 0 To CNCPS_Main.Farm.Feeds.Count - 1

                Dim mnuC As New ToolStripMenuItem()
                ' The item text is the full feed ID. The click handlers split it on "-" to recover
                ' the name, source and source ID.
                mnuC.Text = CNCPS_Main.Farm.FeedIDs(i)
                tsmCopyFeed.DropDownItems.Add(mnuC)
                AddHandler mnuC.Click, AddressOf mnuCopyFeed_Click

                Dim mnuR As New ToolStripMenuItem()
                mnuR.Text = CNCPS_Main.Farm.FeedIDs(i)
                tsmRenameFeed.DropDownItems.Add(mnuR)
                AddHandler mnuR.Click, AddressOf mnuRenameFeed_Click

                Dim mnuT As New ToolStripMenuItem()
                mnuT.Text = CNCPS_Main.Farm.FeedIDs(i)
                tsmTransferFeedToUFL.DropDownItems.Add(mnuT)
                AddHandler mnuT.Click, AddressOf mnuTransferFeed_Click

                Dim mnuD As New ToolStripMenuItem()
                mnuD.Text = CNCPS_Main.Farm.FeedIDs(i)
                tsmDeleteFeed.DropDownItems.Add(mnuD)
                AddHandler mnuD.Click, AddressOf mnuDeleteFeed_Click

            Next i

        End If

    End Sub

    ''' <summary>
    ''' Keeps prompting until the name passes checkAlphaNumeric. A blank reply, which is what
    ''' InputBox returns on Cancel, or the literal text "Cancel" leaves without changes.
    ''' </summary>
    Public Sub Feed_Rename(ByVal Name As String, ByVal Source As String, ByVal SourceID As String)
        Dim okName As Boolean = False
        Dim NewName As String = ""
        Dim msg As String
        While Not okName
            msg = "Enter the new name for this feed:"
            NewName = InputBox(msg, "Enter new feed name", Name)
            If NewName = "" Or NewName = "Cancel" Then Exit Sub
            If Not CNCPS_Main.checkAlphaNumeric(NewName, False) Then
                msg = "Feed names must contain at least one letter, and can only contain letters, numbers, and the underscore (_) character.  Please select another."
                MsgBox(msg, MsgBoxStyle.Information, "Invalid Feed Name")
                okName = False
            Else
                okName = True
            End If
        End While
        ' The renamed feed takes the current user ID as its source and keeps the original source
        ' ID.
        Dim UName As String = CNCPS_Main.Settings.UserID
        Dim SID As String = SourceID
        If NewName = "" Then Exit Sub    'if Cancel Clicked on the InputBox Function
        Try
            RenameFeed(Source, SourceID, Name, UName, SID, NewName)
        Catch ex As Exception
            msg = "Feed renaming failed."
            MsgBox(msg, MsgBoxStyle.Critical, "Rename Feed Failed")
            ' After a failed rename, SetUp rebuilds the screen so the grid matches the stored
            ' feeds again.
            SetUp()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Row-0 buttons expand or collapse a composite feed's component columns. Buttons in any other
    ''' row open the fibre digestibility dialog for that column's feed. The cell's value, read as a
    ''' Boolean, is the new toggle state and becomes the visibility of the component columns.
    ''' </summary>
    Private Sub fpFeeds_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeeds.ButtonClicked
        Dim Hide As Boolean = fpFeeds.Sheets(0).Cells(e.Row, e.Column).Value
        Dim row As Integer = e.Row
        Dim col As Integer = e.Column
        Dim ID As String
        Dim FdName As String
        Dim source As String
        Dim sourceID As String
        Dim Save As Boolean = True
        noEditing = True
        Select Case e.Row
            Case 0
                ' For a composite, the name comes from the button caption, not from the cell
                ' value.
                Dim c As ButtonCellType = fpFeeds.Sheets(0).Cells(0, col).CellType
                FdName = c.Text
                source = fpFeeds.Sheets(0).Cells(1, col).Value
                sourceID = fpFeeds.Sheets(0).Cells(2, col).Value
                ID = OpCenter.GetFeedID(FdName, source, sourceID)
                Dim NumOfComps As Integer = CType(CNCPS_Main.Farm.Feeds(ID), clsComposite).Feeds.Count
                Dim ThisCol As Integer = col

                OpenCloseCompositeColumn(Hide, ID, col)
                ' Expanding or collapsing does not persist the screen settings.
                Save = False

            Case Else
                FdName = fpFeeds.Sheets(0).Cells(0, col).Value
                source = fpFeeds.Sheets(0).Cells(1, col).Value
                sourceID = fpFeeds.Sheets(0).Cells(2, col).Value
                ID = OpCenter.GetFeedID(FdName, source, sourceID)
                ' The dialog's Set event is handled while the dialog is still open, and that
                ' handler writes its values back to the feed.
                CHO_B3_kd_Inputs = New frm_CHO_B3_kd_Inputs(CNCPS_Main.Farm.Feeds(ID))
                CHO_B3_kd_Inputs.ShowDialog()
                CHO_B3_kd_Inputs = Nothing
        End Select
        If Save Then OpCenter.EditSetting("FeedsScreenSettings", Nothing)  'Save Screen Settings (if they have changed)
        noEditing = False
    End Sub


    ''' <summary>
    ''' Component columns sit immediately to the right of their composite, one column per component.
    ''' Each is given BtnValue as its visibility, and the function returns a column index to the
    ''' caller. Example: a composite at column 5 with two plain components sets columns 6 and 7,
    ''' ends with ThisColumn at 8, and returns 9.
    ''' </summary>
    Private Function OpenCloseCompositeColumn(ByVal BtnValue As Boolean, ByVal FeedID As String, ByVal col As Integer) As Integer
        Dim CompCount As Integer = CType(CNCPS_Main.Farm.Feeds(FeedID), clsComposite).Feeds.Count
        Dim ThisColumn As Integer = col + 1
        For k As Integer = 1 To CompCount
            ' A nested composite has its own column set to BtnValue. The recursion is called with
            ' False, so the nested composite's components are always hidden, leaving it collapsed.
            If TypeOf fpFeeds.Sheets(0).Cells(0, ThisColumn).CellType Is ButtonCellType Then
                Dim c As ButtonCellType = fpFeeds.Sheets(0).Cells(0, ThisColumn).CellType
                Dim FdName As String = c.Text
                Dim GFeedSource As String = fpFeeds.Sheets(0).Cells(1, ThisColumn).Value
                Dim GFeedSourceID As String = fpFeeds.Sheets(0).Cells(2, ThisColumn).Value
                Dim ID As String = OpCenter.GetFeedID(FdName, GFeedSource, GFeedSourceID)
                Dim NumOfComps As Integer = CType(CNCPS_Main.Farm.Feeds(ID), clsComposite).Feeds.Count
                Dim Hide As Boolean = False
                fpFeeds.Sheets(0).Columns(ThisColumn).Visible = BtnValue
                ThisColumn = OpenCloseCompositeColumn(Hide, ID, ThisColumn)
                ' The recursion returns one past the last column it handled, so subtracting 1
                ' lands on the first column after the nested block. Example: a nested composite at
                ' column 6 with two components covers columns 7 and 8, returns 10, and ThisColumn
                ' becomes 9.
                ThisColumn -= 1
            Else
                fpFeeds.Sheets(0).Columns(ThisColumn).Visible = BtnValue
                ThisColumn += 1
            End If
        Next
        Return ThisColumn + 1
    End Function

    ''' <summary>
    ''' Writes the dialog's inputs back to the feed through OpCenter.EditFeed, identified by the
    ''' feed's name, source and source ID. The uNDF flag is stored first, and it decides which
    ''' digestibility fields are written.
    ''' </summary>
    Private Sub CHO_B3_kd_Inputs_CHO_B3_kd_Inputs_Set(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHO_B3_kd_Inputs.CHO_B3_kd_Inputs_Set
        Dim ID As String = CHO_B3_kd_Inputs.Fd.ID
        Dim fdNm As String = OpCenter.GetFeedName(ID)
        Dim Src As String = OpCenter.GetSource(ID)
        Dim SrcID As String = OpCenter.GetSourceID(ID)
        Dim uNDF_BOOL As Boolean = CHO_B3_kd_Inputs.uNDF_For_CHO_C
        Dim CHO_B3_kd As Single = CHO_B3_kd_Inputs.CHO_B3_kd
        OpCenter.EditFeed(Src, SrcID, fdNm, "uNDF_For_CHO_C", uNDF_BOOL)
        ' With the flag off, only the dNDF_x value and its in-vitro hours are stored.
        If Not uNDF_BOOL Then
            Dim dNDF_x As Single = CHO_B3_kd_Inputs.dNDF_x
            Dim dNDF_In_Vitro_Hours As Integer = CHO_B3_kd_Inputs.dNDF_In_Vitro_Hours
            OpCenter.EditFeed(Src, SrcID, fdNm, "dNDF_x", dNDF_x)
            OpCenter.EditFeed(Src, SrcID, fdNm, "dNDF_In_Vitro_Hours", dNDF_In_Vitro_Hours)
        Else
            ' With the flag on, forages (Forage > 0) store dNDF at 30, 120 and 240 hours, and
            ' other feeds store it at 12, 72 and 120 hours.
            If CHO_B3_kd_Inputs.Fd.Forage > 0 Then
                Dim dNDF_30HR As Single = CHO_B3_kd_Inputs.dNDF_30HR
                Dim dNDF_120HR As Single = CHO_B3_kd_Inputs.dNDF_120HR
                Dim dNDF_240HR As Single = CHO_B3_kd_Inputs.dNDF_240HR
                OpCenter.EditFeed(Src, SrcID, fdNm, "dNDF_30HR", dNDF_30HR)
                OpCenter.EditFeed(Src, SrcID, fdNm, "dNDF_120HR", dNDF_120HR)
                OpCenter.EditFeed(Src, SrcID, fdNm, "dNDF_240HR", dNDF_240HR)
            Else
                Dim dNDF_12HR As Single = CHO_B3_kd_Inputs.dNDF_12HR
                Dim dNDF_72HR As Single = CHO_B3_kd_Inputs.dNDF_72HR
                Dim dNDF_120HR As Single = CHO_B3_kd_Inputs.dNDF_120HR
                OpCenter.EditFeed(Src, SrcID, fdNm, "dNDF_12HR", dNDF_12HR)
                OpCenter.EditFeed(Src, SrcID, fdNm, "dNDF_72HR", dNDF_72HR)
                OpCenter.EditFeed(Src, SrcID, fdNm, "dNDF_120HR", dNDF_120HR)
            End If
        End If
        ' A negative kd leaves the stored CHO-B3 rate unchanged.
        If CHO_B3_kd >= 0 Then
            OpCenter.EditFeed(Src, SrcID, fdNm, "CHO-B3 kd (%/hr)", CHO_B3_kd)
        End If
    End Sub


    Private Sub fpFeeds_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpFeeds.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub
    Private Function GetNumCompColumns(ByVal Comp As clsComposite) As Integer
        Dim RunningSum As Integer = 0
    End Function
    ''' <summary>
    ''' Records the selection and works out the clicked feed's ID, whether the current user owns it
    ''' (its source equals the user ID) and whether it has a password. On a right click it then
    ''' enables the context menu items.
    ''' </summary>
    Private Sub fpFeeds_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeeds.CellClick
        selRow = e.Row
        selCol = e.Column
        fpFeeds.ActiveSheet.SetActiveCell(selRow, selCol)

        Dim FeedSource As String = fpFeeds.ActiveSheet.Cells(1, selCol).Value
        Dim FeedSourceID As String = fpFeeds.ActiveSheet.Cells(2, selCol).Value
        Dim isThereAButtonCell As Boolean = False
        Dim isThereAHiddenColumn As Boolean = False
        Dim amIOwner As Boolean = False
        Dim FdID As String
        Dim FdName As String
        Dim isThisPassProtected As Boolean = False

        If TypeOf fpFeeds.Sheets(0).Cells(0, selCol).CellType Is ButtonCellType Then
            Dim c As ButtonCellType = fpFeeds.Sheets(0).Cells(0, selCol).CellType
            FdName = c.Text
            FdID = OpCenter.GetFeedID(FdName, FeedSource, FeedSourceID)
            isThereAButtonCell = True
            isThereAHiddenColumn = False
            If FeedSource = CNCPS_Main.Settings.UserID Then
                amIOwner = True
            Else
                amIOwner = False
            End If
            If CType(CNCPS_Main.Farm.Feeds(FdID), clsComposite).Password = "" Then
                isThisPassProtected = False
            Else
                isThisPassProtected = True
            End If
        Else
            FdName = fpFeeds.ActiveSheet.Cells(0, selCol).Value
            FdID = OpCenter.GetFeedID(FdName, FeedSource, FeedSourceID)
            isThereAButtonCell = False

            If FeedSource = CNCPS_Main.Settings.UserID Then
                amIOwner = True
            Else
                amIOwner = False
            End If

            ' A column whose foreground colour is not black counts as hidden here. For such a
            ' column the password check is skipped and every context item is disabled.
            If fpFeeds.Sheets(0).Columns(selCol).ForeColor = Color.Black Then
                isThereAHiddenColumn = False
            Else
                isThereAHiddenColumn = True
            End If

            If Not isThereAHiddenColumn Then
                If TypeOf CNCPS_Main.Farm.Feeds(FdID) Is clsFeed Then
                    If CType(CNCPS_Main.Farm.Feeds(FdID), clsFeed).Password = "" Then
                        isThisPassProtected = False
                    Else
                        isThisPassProtected = True
                    End If
                ElseIf TypeOf CNCPS_Main.Farm.Feeds(FdID) Is clsComposite Then
                    If CType(CNCPS_Main.Farm.Feeds(FdID), clsComposite).Password = "" Then
                        isThisPassProtected = False
                    Else
                        isThisPassProtected = True
                    End If
                End If
            End If
        End If

        If rtMouseBtn Then
            ' Column 0 holds only labels, so all items are disabled there.
            If selCol > 0 Then
                If Not isThereAButtonCell And Not isThereAHiddenColumn Then
                    con_tsmCopyFeed.Enabled = True
                    con_tsmRenameFeed.Enabled = True
                    con_tsmDeleteFeed.Enabled = True
                    con_tsmTransferFeedToUFL.Enabled = True
                ElseIf isThereAButtonCell Then
                    con_tsmDeleteFeed.Enabled = True
                    con_tsmTransferFeedToUFL.Enabled = True
                    If amIOwner Then
                        con_tsmCopyFeed.Enabled = True
                        con_tsmRenameFeed.Enabled = True
                    Else
                        con_tsmCopyFeed.Enabled = False
                        con_tsmRenameFeed.Enabled = False
                    End If
                Else
                    con_tsmCopyFeed.Enabled = False
                    con_tsmRenameFeed.Enabled = False
                    con_tsmDeleteFeed.Enabled = False
                    con_tsmTransferFeedToUFL.Enabled = False
                End If
            Else
                con_tsmCopyFeed.Enabled = False
                con_tsmRenameFeed.Enabled = False
                con_tsmDeleteFeed.Enabled = False
                con_tsmTransferFeedToUFL.Enabled = False
            End If
            ' Reset so that a later left click does not reuse the right-click state.
            rtMouseBtn = False
        End If

    End Sub

    Private Sub fpFeeds_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeeds.EditModeOn
        ' Captures the value before editing, for comparison and restoring in EditModeOff.
        Feeds_holdVal = fpFeeds.ActiveSheet.ActiveCell.Value
        ' Attaches the same context menu to the editing control, so a right click inside the
        ' editor shows the feed menu.
        fpFeeds.EditingControl.ContextMenuStrip = FeedsContextMenuStrip

    End Sub

    Private Sub fpFeeds_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpFeeds.EditModeOff
        If noEditing Then Exit Sub
        Dim result As String = "OK"
        ' Any result other than "OK" reverts the cell. "EXIT" and "CANCEL" revert it silently, and
        ' any other string is an error message that is shown to the user.
        result = Input_Check(fpFeeds.ActiveSheet.ActiveCell)
        If result <> "OK" Then
            If result = "EXIT" Or result = "CANCEL" Then
                fpFeeds.ActiveSheet.ActiveCell.Value = Feeds_holdVal
            Else
                fpFeeds.ActiveSheet.ActiveCell.Value = Feeds_holdVal
                MsgBox(result, MsgBoxStyle.Information, "Invalid Entry")
            End If
        End If
        ' Cleared so a stale value is never compared against the next edit.
        Feeds_holdVal = Nothing
    End Sub

    ''' <summary>
    ''' Returns "OK", "EXIT" or an error message. The feed is identified by the column's three
    ''' header rows, and the field name is the row's column-0 label. An unchanged value returns "OK"
    ''' without writing anything.
    ''' </summary>
    Public Function Input_Check(ByVal FFCell As FarPoint.Win.Spread.Cell) As String
        Dim value As Object
        Dim errormsg As String
        Dim row As Integer = FFCell.Row.Index
        Dim col As Integer = FFCell.Column.Index
        Dim Name As String = fpFeeds.ActiveSheet.Cells(0, col).Value
        Dim Source As String = fpFeeds.ActiveSheet.Cells(1, col).Value
        Dim SourceID As String = fpFeeds.ActiveSheet.Cells(2, col).Value
        Dim colName As String = fpFeeds.ActiveSheet.Cells(row, 0).Value
        value = fpFeeds.ActiveSheet.Cells(row, col).Value
        If SettingUp Then
            Return "EXIT"
        End If
        If col = 0 Then
            Return "EXIT"
        End If
        ' Example: held value 12.5 (Double) and new value "13" (String) have different type names,
        ' but both are numeric and they differ, so the edit is written. The new value "abc"
        ' against 12.5 returns "EXIT" and is reverted. Only the "Edited By" row is written despite
        ' a non-numeric type mismatch.
        If TypeName(value) = TypeName(Feeds_holdVal) Then
            If value = Feeds_holdVal Then Return "OK"
        ElseIf IsNumeric(value) And IsNumeric(Feeds_holdVal) Then
            If value = Feeds_holdVal Then Return "OK"
        ElseIf colName <> "Edited By" Then
            Return "EXIT"
        End If
        Try
            ' An exception from EditFeed becomes the message that EditModeOff shows before
            ' reverting the cell.
            EditFeed(Source, SourceID, Name, colName, value)
        Catch e As Exception
            errormsg = e.Message
            Return errormsg
        End Try
        Return "OK"
    End Function

    Private Sub tsmTransferFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTransferFeeds.Click
        ShowTransferFeedsForm()
    End Sub

    ''' <summary>
    ''' Splits the menu text on "-" and takes the first three parts as name, source and source ID.
    ''' The copy belongs to the current user and keeps the source ID. A blank reply or the unchanged
    ''' name does nothing.
    ''' </summary>
    Private Sub mnuCopyFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim msg As String
        Dim NewName As String
        Dim FeedID As String = CType(sender, ToolStripMenuItem).Text
        Dim Splitter() As Char = {"-"}
        Dim sNames() As String = FeedID.Split(Splitter)
        Dim Name As String = sNames(0)
        Dim Source As String = sNames(1)
        Dim SourceID As String = sNames(2)
        msg = "Enter the name for this copy: "
        NewName = InputBox(msg, "Enter new feed name", Name)
        Dim UserID As String = CNCPS_Main.Settings.UserID
        Dim SrcID As String = SourceID
        If NewName = Name Then Exit Sub
        If NewName = "" Then Exit Sub    'if Cancel Clicked on the InputBox Function
        CopyFeed(Source, SourceID, Name, UserID, SrcID, NewName)
    End Sub

    ''' <summary>
    ''' Recovers the feed parts from the item text the same way as copy, then hands them to
    ''' Feed_Rename for prompting and validation.
    ''' </summary>
    Private Sub mnuRenameFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRenameFeed.Click
        If sender Is tsmRenameFeed Then Exit Sub
        Dim FeedID As String = CType(sender, ToolStripMenuItem).Text
        Dim Splitter() As Char = {"-"}
        Dim sNames() As String = FeedID.Split(Splitter)
        Dim Name As String = sNames(0)
        Dim Source As String = sNames(1)
        Dim SourceID As String = sNames(2)
        Feed_Rename(Name, Source, SourceID)
    End Sub

    ''' <summary>
    ''' Asks for confirmation first, because an existing library feed with the same ID gets its
    ''' components replaced. The main menu and toolbar are disabled during the transfer. The Finally
    ''' block re-enables them even when the transfer throws, and the exception's message is shown.
    ''' </summary>
    Private Sub mnuTransferFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTransferFeedToUFL.Click
        If sender Is tsmTransferFeedToUFL Then Exit Sub
        Dim msg As String
        Dim FeedID As String = CType(sender, ToolStripMenuItem).Text
        Dim Splitter() As Char = {"-"}
        Dim sNames() As String = FeedID.Split(Splitter)
        Dim Name As String = sNames(0)
        Dim Source As String = sNames(1)
        Dim SourceID As String = sNames(2)
        msg = "NOTE:  If a feed with the same Feed-ID: " & FeedID & "  already exists in the UFL, its components will be replaced with those of the version you are transferring." & vbCrLf & vbCrLf & "Do you wish to continue?"
        Dim response As MsgBoxResult = MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Confirm Feed Transfer")
        If response = MsgBoxResult.Ok Then
            CNCPS_Main.MainForm.MenuStrip.Enabled = False
            CNCPS_Main.MainForm.ToolStrip.Enabled = False
            Try
                TransferFarmFeedToUFL(Source, SourceID, Name)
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
    ''' Both the main menu and the context menu items open the same reorder form.
    ''' </summary>
    Private Sub tsmReorderFeeds_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmReorderFeeds.Click, con_tsmReorderFeeds.Click
        ShowReorderFarmFeedsForm()
    End Sub

    ''' <summary>
    ''' Deletes the feed named by the item's text only after the user confirms. Cancel leaves the
    ''' feed untouched.
    ''' </summary>
    Private Sub mnuDeleteFeed_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim msg As String
        Dim FeedID As String = CType(sender, ToolStripMenuItem).Text
        Dim Splitter() As Char = {"-"}
        Dim sNames() As String = FeedID.Split(Splitter)
        Dim Name As String = sNames(0)
        Dim Source As String = sNames(1)
        Dim SourceID As String = sNames(2)
        msg = "Are you sure you wish to delete Feed:  " & FeedID & "?"
        Dim response As MsgBoxResult = MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Confirm Feed Deletion")
        If response = MsgBoxResult.Ok Then 'User chose to delete records
            DeleteFeed(Source, SourceID, Name)
        End If

    End Sub

End Class
