''' <summary>
''' Fills the designer-built controls with report choices and qualifying groups and locations, then
''' turns the user's ticks into the arguments for ReportsCode.CreateMultiGroupReport.
''' </summary>
Public Class frmMultiGroupReport

    ''' <summary>
    ''' SetUp must come after InitializeComponent because it clears and refills controls that only
    ''' exist once that call has created them.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUp()
    End Sub

    ''' <summary>
    ''' Replaces the designer's combo box items, so the item indices used in btnCreateReport_Click
    ''' and cboReport_SelectedIndexChanged come from here.
    ''' </summary>
    Sub SetUp()

        Dim CattleGroup As String
        Dim Location As String
        Dim hasCattle As Boolean = False

        Me.cboReportType.Items.Clear()
        Me.cboReportType.Items.Add("Feed Requirements Report")
        Me.cboReportType.Items.Add("Excretion Report")
        ' The designer leaves the index at -1, so setting it to 0 raises SelectedIndexChanged and
        ' shows the feed basis group from the start.
        Me.cboReportType.SelectedIndex = 0

        Me.clbGroups.Items.Clear()
        Me.clbLocations.Items.Clear()

        If Farm.Locations.Count > 0 Then
            For i As Integer = 0 To Farm.Locations.Count - 1
                Location = Farm.LocationNames(i)
                ' Resetting per location means a location is listed only when at least one of its
                ' own groups qualifies.
                hasCattle = False

                If Farm.Locations(Location).Cattle.Count > 0 Then
                    For j As Integer = 0 To Farm.Locations(Location).Cattle.Count - 1
                        CattleGroup = Farm.Locations(Location).CattleNames(j)

                        ' Only groups with TotalDMFed above zero are listed. For example, location
                        ' A with group H fed 10 and group D fed 0 gives the group item "A.H" and
                        ' the location item "A", while D is left out.
                        If Farm.Locations(Location).Cattle(CattleGroup).TotalDMFed > 0 Then
                            hasCattle = True
                            Me.clbGroups.Items.Add(Location & "." & CattleGroup)
                        End If
                    Next
                End If

                If hasCattle Then
                    Me.clbLocations.Items.Add(Location)
                End If
            Next
        End If

        ' The order here must match the Select Case in btnCreateReport_Click: 0 is Day, 1 is
        ' Month, 2 is Year and 3 is Cycle.
        Me.cboTimeIncr.Items.Clear()
        Me.cboTimeIncr.Items.Add("per Day")
        Me.cboTimeIncr.Items.Add("per Month")
        Me.cboTimeIncr.Items.Add("per Year")
        Me.cboTimeIncr.Items.Add("per Cycle")
        Me.cboTimeIncr.SelectedIndex = 0

        ' Only the captions change with Settings.Metric; the report reads which button is checked,
        ' not its text.
        If Settings.Metric = True Then
            Me.rad_smWT.Text = "kg"
            Me.rad_lgWt.Text = "MT"
        Else
            Me.rad_smWT.Text = "lbs"
            Me.rad_lgWt.Text = "Tons"
        End If

    End Sub

#Region "Click Events"
    ''' <summary>
    ''' Reads every ticked item, even from a disabled list. A level whose box is checked but has no
    ''' ticked items counts as not selected. If no level is left, the sub returns and the dialog
    ''' stays open.
    ''' </summary>
    Private Sub btnCreateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateReport.Click
        Dim ReportTitle As String = ""

        Dim CattleSelected As Boolean = chkGroup.Checked
        Dim LocationSelected As Boolean = chkLocation.Checked
        Dim FarmSelected As Boolean = chkFarm.Checked
        Dim selectedGroups As New ArrayList
        Dim selectedLocations As New ArrayList
        Dim Time_Increment As String
        Dim isMetric As Boolean 'If true, report will output as metric
        Dim FeedBasis As String

        Time_Increment = ""

        'Determine what report is chosen and set the Report Title equal to it
        Select Case Me.cboReportType.SelectedIndex

            Case 0 'Requirements Report
                ReportTitle = "Feed Requirements Report"

            Case 1 'Excretion Report
                ReportTitle = "Excretion Report"

        End Select

        'Get all groups checked by user.
        If Me.clbGroups.Items.Count > 0 Then
            For x As Integer = 0 To Me.clbGroups.Items.Count - 1
                If Me.clbGroups.GetItemChecked(x) = True Then
                    ' Group items are the "Location.Group" strings built in SetUp.
                    selectedGroups.Add(Me.clbGroups.Items(x).ToString)
                End If
            Next
        End If

        'Get all locations checked by user.
        If Me.clbLocations.Items.Count > 0 Then
            For x As Integer = 0 To Me.clbLocations.Items.Count - 1
                If Me.clbLocations.GetItemChecked(x) = True Then
                    selectedLocations.Add(Me.clbLocations.Items(x).ToString)
                End If
            Next
        End If

        'Check to make sure that if the "Animal Group" CheckBox is highlighted,
        'that there are animal groups checked. Same with Locations.
        'If none are checked, the level is treated as not selected.
        If CattleSelected = True And selectedGroups.Count = 0 Then
            ' For example, with Group and Farm checked but no group ticked, only the farm level is
            ' reported.
            CattleSelected = False
        End If

        If LocationSelected = True And selectedLocations.Count = 0 Then
            LocationSelected = False
        End If

        'If the user selected no report level (Animal Group, Location, Farm), exit sub.
        If CattleSelected = False And LocationSelected = False And FarmSelected = False Then Exit Sub

        'Get time increment - per day, month, year, cycle.
        Select Case Me.cboTimeIncr.SelectedIndex
            Case 0
                Time_Increment = "per Day"
            Case 1
                Time_Increment = "per Month"
            Case 2
                Time_Increment = "per Year"
            Case 3
                Time_Increment = "per Cycle"
            ' Covers SelectedIndex -1, which can't normally happen because SetUp selects index 0.
            Case Else
                Time_Increment = "per Day"
        End Select

        'Get weight units (metric or english).
        If rad_smWT.Checked = True Then
            ' The smaller unit button, kg or lbs, maps to True.
            isMetric = True
        Else
            isMetric = False
        End If

        'Get feed basis
        If Me.radDM.Checked = True Then
            ' The feed basis group is hidden for Excretion reports, but its checked button is
            ' still passed.
            FeedBasis = "DM Basis"

        ElseIf Me.radAsFed.Checked = True Then
            FeedBasis = "As-Fed Basis"
        End If

        'Verify that the user checked a report level and then generate the report.
        If CattleSelected = True Or LocationSelected = True Or FarmSelected = True Then
            ' The dialog closes after the report call returns.
            ReportsCode.CreateMultiGroupReport(ReportTitle, CattleSelected, LocationSelected, FarmSelected, selectedGroups, selectedLocations, Time_Increment, FeedBasis, isMetric)
            Me.Close()
        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The feed basis choice applies only to the Feed Requirements report.
    ''' </summary>
    Private Sub cboReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReportType.SelectedIndexChanged
        Select Case Me.cboReportType.SelectedIndex

            Case 0 'Requirements Report
                Me.grpFeedBasis.Visible = True

            Case 1 'Excretion Report
                Me.grpFeedBasis.Visible = False

        End Select
    End Sub

    ''' <summary>
    ''' Disabling the list keeps its ticks. They are still collected and passed, but with the level
    ''' flag set to False.
    ''' </summary>
    Private Sub chkGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGroup.CheckedChanged
        If Me.chkGroup.Checked = True Then
            Me.clbGroups.Enabled = True
        Else
            Me.clbGroups.Enabled = False
        End If
    End Sub

    Private Sub chkLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocation.CheckedChanged
        If Me.chkLocation.Checked = True Then
            Me.clbLocations.Enabled = True
        Else
            Me.clbLocations.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The designer also sets this button's DialogResult and the form's CancelButton, so Escape
    ''' closes the dialog as well.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

End Class
