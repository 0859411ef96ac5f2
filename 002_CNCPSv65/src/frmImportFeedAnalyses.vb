Imports CNCPS_Class_Library
Imports FarPoint.Win.Spread

''' <summary>
''' A dialog that walks the user through picking one lab analysis, picking a farm feed to compare it
''' with, and copying the lab values into that feed. The constructor stores the analyses and calls
''' SetUp, which fills both combo boxes and a blank grid. Choosing a lab analysis calls
''' SetUpLabFeed, which writes the lab values into column 0 and then tries to select a farm feed
''' with the same text. Choosing a farm feed calls SetUpFarmFeed, which reads column 0 back and
''' fills the current value and percent difference columns. The transfer button copies the values
''' through OpCenter and then calls SetUp again, which resets the whole dialog.
''' </summary>
Public Class frmImportFeedAnalyses
    ''' <summary>
    ''' Holds the caller's analyses. Because SetUp adds one combo item per analysis in list order,
    ''' cboLabFeed.SelectedIndex is used directly as an index into Analyses.
    ''' </summary>
    Private FdAnalyses As FeedAnalyses
    Private LabName As String = ""
    Private AcctNum As String = ""
    Private ClientName As String = ""
    ''' <summary>
    ''' SampleID and SampleDate are set by the lab-feed handler each time an analysis is selected,
    ''' and FillLabSampleInfo reads them.
    ''' </summary>
    Private SampleID As String = ""
    Private SampleDate As String = ""

    Public Sub New(ByVal FdAn As FeedAnalyses)
        Call InitializeComponent()

        FdAnalyses = New FeedAnalyses
        FdAnalyses = FdAn
        If FdAnalyses.Analyses.Count = 0 Then Me.Close()
        ' LabName and AcctNum must be copied before SetUp runs, because SetUp calls
        ' FillLabSampleInfo, which reads them into the info label.
        LabName = FdAnalyses.LabName
        AcctNum = FdAnalyses.AcctNum
        Call SetUp()
    End Sub

    Public Sub SetUp()
        Me.Text = "Import Feed Analyses"
        cboLabFeed.Items.Clear()
        cboFarmFeed.Items.Clear()

        lblFarmFeed.Visible = False
        cboFarmFeed.Visible = False
        btnTransferAnalysis.Visible = False
        btnExit.Visible = True

        ' Each item's text is FarmName/Identifier. The lab-feed handler later compares this exact
        ' text with the farm feed IDs to preselect a match.
        For FeedNum As Integer = 0 To FdAnalyses.Analyses.Count - 1
            cboLabFeed.Items.Add(CType(FdAnalyses.Analyses(FeedNum), FeedAnalysis).FarmName & "/" & CType(FdAnalyses.Analyses(FeedNum), FeedAnalysis).Identifier)
        Next

        If Not Farm.FeedIDs Is Nothing AndAlso Farm.FeedIDs.Count > 0 Then
            For FeedNum As Integer = 0 To Farm.FeedIDs.Count - 1
                ' A feed ID is listed only when its entry in Farm.Feeds is a clsFeed, so other
                ' feed types can never be chosen as a transfer target.
                If TypeOf (Farm.Feeds(Farm.FeedIDs(FeedNum))) Is clsFeed Then cboFarmFeed.Items.Add(Farm.FeedIDs(FeedNum))
            Next
        End If

        With fpFeedData.Sheets(0)
            ' Shows 200 blank placeholder rows before any analysis is chosen. AdjustForm then caps
            ' the grid height at 360.
            .Rows.Count = 200
            .RowHeaderVisible = False
            For RowNum As Integer = 0 To .Rows.Count - 1
                .Cells(RowNum, 0).Value = ""
                .Cells(RowNum, 1).Value = ""
                .Cells(RowNum, 2).Value = ""
            Next
            .Columns(0).Label = "Feed Analysis Value"
            .Columns(1).Label = "Current Feed Value"
            .Columns(2).Label = "Percent Difference"

            ' The factor of 1.05 widens each column to 5% more than its header text needs.
            .Columns(0).Width = 1.05 * .Columns(0).GetPreferredWidth()
            .Columns(1).Width = 1.05 * .Columns(1).GetPreferredWidth()
            .Columns(2).Width = 1.05 * .Columns(2).GetPreferredWidth()

            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
            Call ExtendLastColumn(fpFeedData, 0)

            ' All three columns are locked, so the grid is read-only. Values reach it only through
            ' SetUpLabFeed and SetUpFarmFeed.
            .Columns(0).Locked = True
            .Columns(1).Locked = True
            .Columns(2).Locked = True
        End With

        lblLabFeed.Text = "Lab Feed Analysis"
        lblFarmFeed.Text = "Farm Feed  "
        btnTransferAnalysis.Text = "Transfer Lab Analysis Values"

        btnExit.Text = "Exit"

        ' Centres each label over its combo box. With the designer's sizes, 19 + (360 - 137) / 2
        ' gives 130.5, which VB rounds to 130 when it assigns the value to Left.
        lblLabFeed.Left = cboLabFeed.Left + (cboLabFeed.Width - lblLabFeed.Width) / 2
        lblFarmFeed.Left = cboFarmFeed.Left + (cboFarmFeed.Width - lblFarmFeed.Width) / 2

        ' See where we need to initialize and go from there
        Call FillLabSampleInfo()
        Call AdjustForm()
        ' Clearing the lab selection means the lab-feed handler hits its SelectedIndex < 0 guard,
        ' so nothing is compared until the user picks an analysis.
        cboLabFeed.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Writes one grid row per FdImportVal. Each row is labelled by its component and holds the lab
    ''' value in column 0, with columns 1 and 2 left blank. A null or empty list leaves 25 blank
    ''' rows instead.
    ''' </summary>
    Public Sub SetUpLabFeed(ByVal FdVals As ArrayList)

        fpFeedData.Sheets(0).Columns(0).Locked = True
        fpFeedData.Sheets(0).Columns(1).Locked = True
        fpFeedData.Sheets(0).Columns(2).Locked = True
        ' The row header is shown here because it carries the component labels. SetUp hides it
        ' while the grid is blank.
        fpFeedData.Sheets(0).RowHeaderVisible = True

        If Not FdVals Is Nothing Then
            If FdVals.Count > 0 Then
                With fpFeedData.Sheets(0)
                    .Rows.Count = FdVals.Count
                    For ValNum As Integer = 0 To FdVals.Count - 1
                        .Rows(ValNum).Label = GetLabelFromTag(CType(FdVals(ValNum), FdImportVal).Component)
                        ' The value is written as an invariant-culture string. SetUpFarmFeed later
                        ' reads it back from this cell, so the row order must match FdVals.
                        .Cells(ValNum, 0).Value = Convert.ToSingle(CType(FdVals(ValNum), FdImportVal).Value, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
                        .Cells(ValNum, 0).CellType = CNCPS_Main.Decimal2Cell
                        .Cells(ValNum, 1).Value = ""
                        .Cells(ValNum, 2).Value = ""
                    Next
                    .Columns(0).Label = "Feed Analysis Value"
                    .Columns(1).Label = "Current Feed Value"
                    .Columns(2).Label = "Percent Difference"

                    .Columns(0).Width = 1.05 * .Columns(0).GetPreferredWidth()
                    .Columns(1).Width = 1.05 * .Columns(1).GetPreferredWidth()
                    .Columns(2).Width = 1.05 * .Columns(2).GetPreferredWidth()

                    .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center

                    .Rows.Count = FdVals.Count
                    .RowHeader.Columns(0).Width = 1.05 * .RowHeader.Columns(0).GetPreferredWidth()
                    ' The transfer button stays hidden until a farm feed has been chosen and
                    ' compared.
                    btnTransferAnalysis.Visible = False
                    Call ExtendLastColumn(fpFeedData, 0)

                End With

                ' See where we need to initialize and go from there
                Call FillLabSampleInfo()
                Call AdjustForm()
            Else
                With fpFeedData.Sheets(0)
                    .Rows.Count = 25
                    For RowNum As Integer = 0 To .Rows.Count - 1
                        .Cells(RowNum, 0).Value = ""
                        .Cells(RowNum, 1).Value = ""
                        .Cells(RowNum, 2).Value = ""
                    Next
                    .Columns(0).Label = "Feed Analysis Value"
                    .Columns(1).Label = "Current Feed Value"
                    .Columns(2).Label = "Percent Difference"

                    .Columns(0).Width = 1.05 * .Columns(0).GetPreferredWidth()
                    .Columns(1).Width = 1.05 * .Columns(1).GetPreferredWidth()
                    .Columns(2).Width = 1.05 * .Columns(2).GetPreferredWidth()

                    .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
                End With

                ' See where we need to initialize and go from there
                Call FillLabSampleInfo()
                Call AdjustForm()
            End If
        Else
            With fpFeedData.Sheets(0)
                .Rows.Count = 25
                For RowNum As Integer = 0 To .Rows.Count - 1
                    .Cells(RowNum, 0).Value = ""
                    .Cells(RowNum, 1).Value = ""
                    .Cells(RowNum, 2).Value = ""
                Next
                .Columns(0).Label = "Feed Analysis Value"
                .Columns(1).Label = "Current Feed Value"
                .Columns(2).Label = "Percent Difference"

                .Columns(0).Width = 1.05 * .Columns(0).GetPreferredWidth()
                .Columns(1).Width = 1.05 * .Columns(1).GetPreferredWidth()
                .Columns(2).Width = 1.05 * .Columns(2).GetPreferredWidth()

                .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
            End With

            ' See where we need to initialize and go from there
            Call FillLabSampleInfo()
            Call AdjustForm()
        End If
    End Sub

    ''' <summary>
    ''' Precondition: SetUpLabFeed must already have filled column 0 from this same FdVals list, in
    ''' the same order, because lab values are read from the grid rather than from FdVals.
    ''' </summary>
    Public Sub SetUpFarmFeed(ByVal FeedID As String, ByVal FdVals As ArrayList)
        Dim FdVal As Single
        Dim CurFdVal As Single
        Dim PerDiff As Single

        With fpFeedData.Sheets(0)
            For ValNum As Integer = 0 To FdVals.Count - 1
                FdVal = Convert.ToSingle(.Cells(ValNum, 0).Value, Globalization.CultureInfo.InvariantCulture)
                CurFdVal = GetFeedValFromTag(FeedID, CType(FdVals(ValNum), FdImportVal).Component)
                ' A current value of 0 gives Infinity (or NaN when the lab value is also 0), and
                ' both show as N/A. For example, lab 12 against current 10 gives (12 - 10) / 10 *
                ' 100 = 20.
                PerDiff = ((FdVal - CurFdVal) / CurFdVal) * 100
                .Cells(ValNum, 1).Value = CurFdVal
                .Cells(ValNum, 1).CellType = CNCPS_Main.Decimal2Cell
                If Single.IsInfinity(PerDiff) Then
                    .Cells(ValNum, 2).Text = "N/A"
                Else
                    If Single.IsNaN(PerDiff) Then
                        .Cells(ValNum, 2).Text = "N/A"
                    Else
                        ' Differences of 5% or more are shown with no decimals, so 20 becomes
                        ' "20%". Smaller ones keep one decimal, so 10.43 against 10 shows "4.3%".
                        If Math.Abs(PerDiff) >= 5 Then
                            .Cells(ValNum, 2).Text = Format(PerDiff, "0") & "%"
                        Else
                            .Cells(ValNum, 2).Text = Format(PerDiff, "0.0") & "%"
                        End If
                    End If
                End If
                ' With the example above, 20 is more than 10 and the cell turns red. An Infinity
                ' difference also turns red, while NaN fails the comparison and stays black.
                If Math.Abs(PerDiff) > 10 Then
                    .Cells(ValNum, 2).ForeColor = Color.Red
                Else
                    .Cells(ValNum, 2).ForeColor = Color.Black
                End If
            Next

            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center

            .Rows.Count = FdVals.Count
            .RowHeader.Columns(0).Width = 1.05 * .RowHeader.Columns(0).GetPreferredWidth()

            Call ExtendLastColumn(fpFeedData, 0)
            btnTransferAnalysis.Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Resizes the grid to fit its rows up to 360 px, then places the transfer button, the form
    ''' height and the exit button relative to the grid.
    ''' </summary>
    Public Sub AdjustForm()
        Dim Ht As Single = 0

        For RowNum As Integer = 0 To fpFeedData.Sheets(0).Rows.Count - 1
            ' Adds 1 px per row on top of the row height. If rows were 20 px, for example, 20 rows
            ' plus a 20 px header would give 440, which is capped to 360.
            Ht += fpFeedData.Sheets(0).Rows(RowNum).Height + 1
        Next
        Ht += fpFeedData.Sheets(0).ColumnHeader.Rows(0).Height

        If Ht <= 360 Then
            fpFeedData.Height = Ht
        Else
            fpFeedData.Height = 360
        End If
        btnTransferAnalysis.Left = fpFeedData.Location.X + (fpFeedData.Width - btnTransferAnalysis.Width) / 2.0
        btnTransferAnalysis.Top = fpFeedData.Top + fpFeedData.Height + 20

        ' The form is made 50 px taller than the bottom of the transfer button.
        Me.Height = btnTransferAnalysis.Top + btnTransferAnalysis.Height + 50

        ' If the info label would reach below the exit button's top, the form grows by that
        ' overlap plus 20 px, so the label and the button stay clear of each other.
        If lblLabSampleInfo.Top + lblLabSampleInfo.Height > (Me.Height - btnExit.Height - 50) Then
            Me.Height = Me.Height + ((lblLabSampleInfo.Top + lblLabSampleInfo.Height) - (Me.Height - btnExit.Height - 50)) + 20
        End If

        btnExit.Left = Me.Width - btnExit.Width - 30
        btnExit.Top = Me.Height - btnExit.Height - 50
    End Sub

    Private Sub FillLabSampleInfo()
        Dim LabText As String = ""

        ' Lab and account lines are separated by one blank line, then two blank lines come before
        ' the sample lines. A field that is blank or all spaces is left out along with its
        ' caption.
        If Trim(LabName) <> "" Then LabText &= "Lab Name:  " & LabName
        If Trim(AcctNum) <> "" Then
            If LabText <> "" Then LabText &= vbCrLf & vbCrLf
            LabText &= "Account:  " & AcctNum
        End If
        If LabText <> "" Then LabText &= vbCrLf & vbCrLf & vbCrLf

        If Trim(SampleID) <> "" Then LabText &= "Sample ID:  " & SampleID & vbCrLf & vbCrLf
        If Trim(SampleDate) <> "" Then LabText &= "Sample Date:  " & SampleDate

        lblLabSampleInfo.Top = fpFeedData.Top
        lblLabSampleInfo.Text = LabText
    End Sub

    ''' <summary>
    ''' Both the index-changed and value-changed events run this handler. Its work only rebuilds the
    ''' grid, so running it again gives the same result.
    ''' </summary>
    Private Sub cboLabFeed_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLabFeed.SelectedIndexChanged, cboLabFeed.SelectedValueChanged
        Dim LabFeedIndex As Integer = cboLabFeed.SelectedIndex
        Dim LabFeed As String = cboLabFeed.Text
        Dim ImportFeed As FeedAnalysis
        Dim FeedIndex As Integer

        If LabFeedIndex < 0 Then Exit Sub

        ImportFeed = New FeedAnalysis
        ImportFeed = CType(FdAnalyses.Analyses(LabFeedIndex), FeedAnalysis)

        ' SampleID and SampleDate must be set before SetUpLabFeed, because SetUpLabFeed calls
        ' FillLabSampleInfo, which reads them.
        SampleID = ImportFeed.SampleID
        SampleDate = ImportFeed.SampleDate

        Call SetUpLabFeed(ImportFeed.Vals)
        lblFarmFeed.Visible = True
        cboFarmFeed.Visible = True
        cboFarmFeed.Enabled = True


        FeedIndex = -1
        For I As Integer = 0 To cboFarmFeed.Items.Count - 1
            ' A farm feed is preselected only when its ID equals the lab item's
            ' FarmName/Identifier text exactly. Otherwise FeedIndex stays -1 and the farm
            ' selection is cleared.
            If cboFarmFeed.Items(I).ToString = LabFeed Then
                FeedIndex = I
                Exit For
            End If
        Next
        ' Setting SelectedIndex raises the farm-feed handler, which fills the comparison columns
        ' when a match was found. With -1, Text is empty and that handler exits. The selection is
        ' cleared first so that re-selecting the same farm feed still raises the handler.
        cboFarmFeed.SelectedIndex = -1
        cboFarmFeed.SelectedIndex = FeedIndex

        Call AdjustForm()
    End Sub

    Private Sub cboFarmFeed_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFarmFeed.SelectedValueChanged
        Dim LabFeedIndex As Integer = cboLabFeed.SelectedIndex
        Dim FarmFeed As String = cboFarmFeed.Text
        Dim ImportFeed As FeedAnalysis

        If LabFeedIndex < 0 Then Exit Sub
        ' An empty text means no farm feed is selected, so there is nothing to compare with.
        If FarmFeed = "" Then Exit Sub

        ImportFeed = New FeedAnalysis
        ImportFeed = CType(FdAnalyses.Analyses(LabFeedIndex), FeedAnalysis)

        Call SetUpFarmFeed(FarmFeed, ImportFeed.Vals)
        Call AdjustForm()
    End Sub

    Private Sub btnTransferAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferAnalysis.Click
        Dim LabFeedIndex As Integer = cboLabFeed.SelectedIndex
        Dim FarmFeed As String = cboFarmFeed.Text
        Dim ImportFeed As FeedAnalysis
        Dim Msg As MsgBoxResult

        Dim Caption As String = "This operation will transfer all of the component values of this analysis and is NOT reversable.  Do you wish to continue?"
        Dim Source As String = CType(OpCenter.GetSource(FarmFeed), String)
        ' When the farm feed's source differs from the current user ID, the warning adds that the
        ' transfer will also change the feed's source.
        If Source <> CNCPS_Main.Settings.UserID Then
            Caption = "This operation will transfer all of the component values of this analysis and is NOT reversable.  In addition, this transfer will change the Source of this feed to your User-ID.  Do you wish to continue?"
        End If

        If LabFeedIndex < 0 Then Exit Sub
        If FarmFeed = "" Then Exit Sub

        ' The user confirms with OK and aborts with Cancel. The critical icon matches the warning
        ' that the transfer cannot be undone.
        Msg = MsgBox(Caption, MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "Confirm Feed Analysis Transfer")
        If Msg = MsgBoxResult.Cancel Then Exit Sub

        ImportFeed = New FeedAnalysis
        ImportFeed = CType(FdAnalyses.Analyses(LabFeedIndex), FeedAnalysis)

        Call OpCenter.TransferFeedAnalysisToFarm(FarmFeed, ImportFeed.Vals)

        MsgBox("Transfer Complete", MsgBoxStyle.Information, "Import Feed Analyses")
        ' SetUp rebuilds both lists, hides the farm controls and the transfer button, and clears
        ' the lab selection, so each transfer starts from a fresh choice.
        SampleID = ""
        SampleDate = ""
        Call SetUp()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
