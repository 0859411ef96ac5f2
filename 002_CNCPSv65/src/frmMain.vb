''' <summary>
''' Main MDI window that hosts the program's input forms and routes every menu and toolbar command
''' to shared helpers. Farm-file, form-display and setting commands go to OpCenter, most reports go
''' to ReportsCode.CreateReport, and the other report and information dialogs are created here and
''' shown modally. On load it either checks the stored user licence or enforces the teaching-version
''' clock and expiry, then opens the farm-opening dialog and fills the status bar. The status bar is
''' shared state: SetStatusBar shows the current location, cattle group and recipe from OpCenter and
''' is refreshed by a timer, while long-running code elsewhere calls StartProgress, then
''' IncrementProgress or UpdateProgressMsg, then EndProgress. The InProgress flag links the two, so
''' the timer leaves the bar alone until EndProgress clears it.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' The license information for the system.
    ''' </summary>
    ''' <remarks></remarks>
    Dim WithEvents LicForm As frmLicense

    ''' <summary>
    ''' A flag that indicates whether the program should be updating the status bar or if another process is going on.
    ''' </summary>
    ''' <remarks></remarks>
    Dim InProgress As Boolean = False

    ''' <summary>
    ''' Event handler for user clicking on the “Create New Farm” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub NewFarmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNewFarm.Click, NewFarmToolStripButton.Click
        'Create a new farm
        OpCenter.CreateNewFarm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Open Farm” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub OpenFarmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenFarm.Click, OpenFarmToolStripButton.Click
        'Open a previously created farm
        'Leave path blank to trigger default opening dialog
        OpCenter.LoadFarm("")

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Import Feed Analyses” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmImportFeeds_Click(sender As System.Object, e As System.EventArgs) Handles tsmImportFeeds.Click
        'Import feed analyses into CNCPS database using a CSV file
        OpCenter.Import_Feed_Analyses()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Save Farm As” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmSaveFarmAs_Click(sender As System.Object, e As System.EventArgs) Handles tsmSaveFarmAs.Click
        'Triggers code to save the current Farm
        OpCenter.SaveFarmAs()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the "Save a Copy of This File To..." button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmSaveCopyofFarmTo_Click(sender As System.Object, e As System.EventArgs) Handles tsmSaveCopyofFarmTo.Click
        'Triggers code to save the current Farm to a location specified by the user
        OpCenter.SaveCopyOfFarmTo()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Exit” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExitProgram.Click
        'Exit the application
        Application.Exit()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Farm” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewFarmInputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewFarm.Click, ViewFarmToolStripButton.Click
        'Show the Farm Form
        OpCenter.ShowFarmForm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Locations” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewLocations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewLocations.Click, ViewLocationsToolStripButton.Click
        'Show the Locations Form
        OpCenter.ShowLocationsForm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Cattle Inputs” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewCattleInputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewCattleInputs.Click, ViewCattleInputsToolStripButton.Click
        'Show the Cattle Inputs Form
        OpCenter.ShowCattleInputsForm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the Feeds button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewFeeds.Click, ViewFeedsToolStripButton.Click
        'Show the Feed Inputs Form
        OpCenter.ShowFeedsForm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Transfer Feeds” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewTransferFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewTransferFeeds.Click, ViewTransferFeedsToolStripButton.Click
        'Show the Transfer Feeds Form
        OpCenter.ShowTransferFeedsForm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Recipes” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewRecipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewRecipes.Click, ViewRecipesToolStripButton.Click
        'Show the Recipe Inputs Form
        OpCenter.ShowRecipesForm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Composite Feeds” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewCompositeFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewCompositeFeeds.Click, ViewCompositeFeedsToolStripButton.Click
        'Show the Composite Feed Form
        OpCenter.ShowCompositeFeedsForm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Settings” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewSettings.Click
        'Show the settings form
        OpCenter.ShowSettingsForm()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Toolbar” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        'Show or hide the toolbar
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
        ' CheckOnClick has already flipped Checked before this handler runs, so Checked holds the
        ' new state. The same value drives the toolbar's visibility and is stored as the
        ' ShowToolbar setting, so the choice outlives this session.
        OpCenter.EditSetting("ShowToolbar", ToolBarToolStripMenuItem.Checked)

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Status Bar” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        'Show or hide the status bar
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
        ' Same pattern as the toolbar toggle: the already-flipped Checked value hides or shows the
        ' status strip and is stored under ShowStatusBar. Hiding the strip does not stop the
        ' timer, which keeps writing into the hidden labels.
        OpCenter.EditSetting("ShowStatusBar", StatusBarToolStripMenuItem.Checked)

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Cascade” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        'Arrange the form from the top to the bottom
        LayoutMdi(MdiLayout.Cascade)

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Tile Vertical” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub TileVerticleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        'Arrange the forms from the left to the right
        LayoutMdi(MdiLayout.TileVertical)

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Tile Horizontal” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        'Arranges the forms so that they line up horizontally
        LayoutMdi(MdiLayout.TileHorizontal)

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Close All” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        'Close all open sub forms within the MDI form.
        Dim ChildForm As Form

        'Close all open sub forms within the MDI form.
        For Each ChildForm In MdiChildren
            ' MdiChildren returns an array of the open child forms, so closing each one does not
            ' disturb the loop. Forms opened modally with ShowDialog are not MDI children and are
            ' not touched here.
            ChildForm.Close()
        Next

    End Sub

    ''' <summary>
    ''' Event handler for loading the farm form.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Shared buffer for every message box shown during start-up; each branch overwrites it
        ' before use.
        Dim strMsg As String = ""

        'Show the toolbar and status bar as the user settings left them
        ToolBarToolStripMenuItem.Checked = Settings.ShowToolbar : ToolStrip.Visible = Settings.ShowToolbar
        StatusBarToolStripMenuItem.Checked = Settings.ShowStatusbar : StatusStrip.Visible = Settings.ShowStatusbar

        ' Two start-up paths. The full release checks the user licence and only records the launch
        ' date. The teaching version also refuses to run if the clock has gone backwards or the
        ' expiry date has passed. Both paths end by opening a farm and filling the status bar,
        ' unless End has already stopped the program.
        If Not CNCPS_Main.TeachingVersion Then
            'This is a full release of the system.
            'Set the base title
            Me.Text = "Elrelor Net Carbohydrate and Protein System v. 6.5"

            'Set up the user license information
            LicForm = New frmLicense(My.Settings.UserName, _
                                     My.Settings.UserAddress, _
                                     My.Settings.UserAddress2, _
                                     My.Settings.UserCity, _
                                     My.Settings.UserState, _
                                     My.Settings.UserZip, _
                                     My.Settings.UserCountry, _
                                     My.Settings.UserEmail, _
                                     My.Settings.UserPhone, _
                                     My.Settings.CompanyName, _
                                     My.Settings.CompanyPhone)

            ' The licence form is built from the user and company details saved in My.Settings.
            ' Because LicForm is declared WithEvents, any later change it reports arrives in
            ' LicForm_UserInfoChanged, which writes the values back.
            LicForm.CheckLicense(False)

            'Set the last opened date for the system
            If Now > My.Settings.DateLastOpened Then
                ' In the full release the stored date only ever moves forward. A clock set earlier
                ' is silently ignored here instead of ending the program.
                My.Settings.DateLastOpened = Now
                ' Save writes the new date to the user configuration at once, so the value holds
                ' even if the program later stops without a normal shutdown.
                My.Settings.Save()
            End If
        Else
            'This is a teaching version of the CNCPS.
            Me.Text = "Elrelor Net Carbohydrate and Protein System v. 6.5 - Teaching Version"

            'Set the last opened date for the system
            If Now > My.Settings.DateLastOpened Then
                ' The teaching version uses the stored last-opened time as a high-water mark. Each
                ' run must start strictly later than the previous one, and that value is then
                ' recorded as the new mark.
                My.Settings.DateLastOpened = Now
                ' Saving immediately means that setting the clock back on the next launch is
                ' detected against this run's time.
                My.Settings.Save()
            Else
                'The user has set the date earlier then it was set previously.
                strMsg = "The date setting for this system has been set to an earlier date than the last time this program was run. (" & My.Settings.DateLastOpened.ToShortDateString & ")." & vbCrLf & vbCrLf & "Please set your system date to the correct date and run the program again."
                ' After the user dismisses the notice, End stops the whole program at once, so no
                ' farm is loaded and the stored date stays unchanged.
                MsgBox(strMsg, MsgBoxStyle.Information, "System Date Set Back")
                End
            End If

            'Calculate the number of days remaining and store the information to CNCPS_Main
            CNCPS_Main.NumLicDaysRemainging = CInt(DateDiff(DateInterval.Day, Now, CNCPS_Main.TV_KillDate))

            'Inform the user of the number of days remaining on the CNCPS.
            If CNCPS_Main.NumLicDaysRemainging > 0 Then
                ' Reached only when the whole-day count to the kill date is positive. The expiry
                ' date is therefore announced on every launch of a teaching copy that is still
                ' valid.
                strMsg = "This Teaching Verison of the CNCPS will expire on:" & vbCrLf & vbCrLf & _
                         vbTab & CNCPS_Main.TV_KillDate.ToLongDateString
                ' The notice is informational only. After the user closes it, start-up continues
                ' and opens a farm.
                MsgBox(strMsg, MsgBoxStyle.Information, "Teaching Version Expiration Notice")
            Else
                'End the program because the teaching version has experired.
                strMsg = "This Teaching Version of the CNCPS has expired.  Please contact the Animal Science Department at Elrelor University to receive an update."
                ' A count of zero or below means the kill date has been reached or passed. The
                ' user is told, then End stops the program before any farm is loaded.
                MsgBox(strMsg, MsgBoxStyle.Information, "Teaching Version Expired")
                End
            End If
        End If

        'Load up the farm form
        OpCenter.LoadFarm("")  'Leaving path as blank will trigger the default opening dialog.

        ' Fills the status bar straight away rather than waiting up to five seconds for the first
        ' statusTimer tick. At this point InProgress is normally False, so the call is not
        ' skipped.
        SetStatusBar()

    End Sub

    ''' <summary>
    ''' Event handler that updates the user license on the system.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub LicForm_UserInfoChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LicForm.UserInfoChanged

        ' Runs whenever the licence form raises UserInfoChanged. Every user and company field is
        ' copied from the form's properties into My.Settings, so the next start-up builds the
        ' licence form from these values.
        With LicForm
            'Store the user info to the My.Settings variables
            My.Settings.UserName = .Name
            ' The fields are copied one-for-one in the same order as the frmLicense constructor
            ' arguments in frmMain_Load. A new field must be added in both places, and to
            ' My.Settings, to round-trip.
            My.Settings.UserAddress = .Address
            My.Settings.UserAddress2 = .Address2
            My.Settings.UserCity = .City
            My.Settings.UserState = .State
            My.Settings.UserZip = .Zip
            My.Settings.UserCountry = .Country
            My.Settings.UserEmail = .Email
            My.Settings.UserPhone = .Phone
            My.Settings.CompanyName = .CompanyName
            My.Settings.CompanyPhone = .CompanyPhone
        End With

        'Save settings to the configuration file for the system.
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Event handler that navigates the user to the CNCPS hompage on the web.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmGoToCNCPScom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGoToCNCPScom.Click
        'The code that this event handler will navigate the users to the CNCPS website.
        Dim strMsg As String = ""

        Try
            ' Process.Start with a web address hands it to the system's default browser.
            System.Diagnostics.Process.Start("http://www.cncps.example")
        Catch ex As Exception
            ' Any exception from the launch, such as no registered browser, ends up here. The user
            ' only sees a generic connection message, and the exception details are discarded.
            strMsg = "Could not open link.  Please ensure that you have a valid internet connection, and try again."
            MsgBox(strMsg, MsgBoxStyle.Information, "Cannot Open CNCPS Site")
        End Try
    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “About CNCPS v. 6.5…” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        'Create the About Form.
        'Then set up the About Form as a DialogBox and show it to the user.
        CNCPS_Main.AboutForm = New frmAboutBox
        ' A new About box is created on every click and kept in CNCPS_Main.AboutForm. Passing Me
        ' makes this window the dialog's owner, so it stays modal over the main window.
        CNCPS_Main.AboutForm.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “One Page Summary” report on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmOnePageSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOnePageSummary.Click
        'Creates the one page summary
        ReportsCode.CreateReport("One Page Summary", Nothing, Nothing, "", "")

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Diet Summary” report on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmDietSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDietSummary.Click
        'Create the Diet Summary Report
        ReportsCode.CreateReport("Diet Summary", Nothing, Nothing, "", "")

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Min/Vit Report” on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmMinVitReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMinVitReport.Click
        'Create the Min/Vit Report
        ReportsCode.CreateReport("Min/Vit Report", Nothing, Nothing, "", "")

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Amino Acid Report” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmAAReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAAReport.Click
        'Create the Amino Acid Report
        ReportsCode.CreateReport("Amino Acid Report", Nothing, Nothing, "", "")

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the “Fatty Acids Report” button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmFattyAcidsReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFattyAcidsReport.Click
        'Create the Fatty Acid Report
        ReportsCode.CreateReport("Fatty Acids Report", Nothing, Nothing, "", "")

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the Nutrient Excretion Report on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmExcretionReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExcretionReport.Click
        'Create the Nutrient Excretion Summary Report
        ReportsCode.CreateReport("Excretion Report", Nothing, Nothing, "", "")

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the Multi-Group Report on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmMultiGroupReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMultiGroupReport.Click
        ' A new multi-group report form is built on each click. No instance is kept after the
        ' dialog closes.
        Dim MGpRptFrm As New frmMultiGroupReport

        ' Shown modally, so the main window's menus are blocked until the report form is closed.
        MGpRptFrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the Group/Ration Comparison Report on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmGrpRationCompReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGrpRationCompReport.Click
        ' A new group/ration comparison form is created on each click, like the other report
        ' dialogs.
        Dim GrpCompForm As New frmGrpCompReport

        If Not IsNothing(GrpCompForm) Then
            GrpCompForm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the Batch Sheets Report on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmBatchReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmBatchReport.Click
        ' A new batch-sheet report form is created on each click and shown modally.
        Dim BtchFrm As New frmBatchReport

        BtchFrm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the Composite Report button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmCompositeReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCompositeReport.Click
        '----------------------------------------------------------
        'This sub runs the code to show the enter specific
        'info for the Composite Report.
        Dim CompFrm As frmCompositeReport
        ' Loop index over the farm's feed list.
        Dim i As Integer
        Dim strMsg As String
        ' Becomes True as soon as any feed in the farm is a composite. It stays False for an empty
        ' feed list.
        Dim IsCompFed As Boolean = False

        'First check to see if at least one feed is currently 
        '  defined as a composite.  A report cannot be 
        'generated without at least one composite feed.
        If CNCPS_Main.Farm.Feeds.Count > 0 Then
            ' The feed list is scanned by index. Any entry whose runtime type is clsComposite
            ' counts, whatever else is in the list.
            For i = 0 To CNCPS_Main.Farm.Feeds.Count - 1
                ' TypeOf matches clsComposite and any class derived from it, so specialised
                ' composites also enable the report.
                If TypeOf CNCPS_Main.Farm.Feeds(i) Is CNCPS_Class_Library.clsComposite Then
                    'THERE IS AT LEAST ONE COMPOSITE FEED.
                    IsCompFed = True
                    ' One composite is enough to allow the report, so the scan stops at the first
                    ' match.
                    Exit For
                End If
            Next
        End If

        ' Gate for the report. With no composite in the farm, the report form is never created.
        If Not IsCompFed Then
            'NO COMPOSITE FEEDS HAVE BEEN DEFINED.
            strMsg = "There are currently no composite feeds defined for this farm."
            ' Explains why nothing opened, instead of showing an empty report form.
            MsgBox(strMsg, MsgBoxStyle.Information, "No Composite Feeds Defined")
            Exit Sub
        Else

            'CREATE THE FORM.
            CompFrm = New frmCompositeReport

            'Show the form.
            CompFrm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Event handler for user clicking on the Advanced Rumen Values button on the toolbar.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmAdvRumenValuesReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAdvRumenValuesReport.Click
        'Runs the advanced rumen values report
        ReportsCode.CreateReport("Advanced Rumen Values", Nothing, Nothing, "", "")

    End Sub

    ''' <summary>
    ''' A function that displays the current status of the program as it relates to the location, cattle group, and recipe being analyzed.  The date and time is also displayed.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetStatusBar()
        '------------------------------------------------
        'This function sets the information to be shown 
        'on the status bar at the bottom of the CNCPS 
        'form when it is open.  It also displays the 
        'date and time in the lower right hand corner
        'of the form.

        'Exit if currently in the middle of a process.
        If InProgress = True Then Exit Sub

        ' Built in three parts: location, cattle group and recipe, each ending with four spaces as
        ' a separator. An empty OpCenter value shows as a placeholder instead of a name.
        Dim StatStr As String = ""

        'Display "None Selected" when a location hasn't been selected.
        If OpCenter.curLocation = "" Then
            ' An empty location name is treated as no selection.
            StatStr &= "Current Location:  None Selected    "
        Else
            'Display the current locations if it has been selected.
            StatStr += "Current Location:  " & OpCenter.curLocation & "    "
        End If

        'Display "None Selected" when a cattle group hasn't been selected.
        If OpCenter.curCattle = "" Then
            ' An empty cattle group name is treated as no selection, just as for the location.
            StatStr &= "Current Cattle Group:  None Selected    "
        Else
            'Display the current cattle group if it has been selected.
            StatStr += "Current Cattle Group:  " & OpCenter.curCattle & "    "
        End If

        'Display "None" when a recipe has not been entered and the cattle group and location have been defined.
        'Display "N/A" when no recipe has been entered and either the cattle group or location (or both) have not been defined. 
        If OpCenter.curRecipe = "" Then
            ' With no recipe, "N/A" means a recipe cannot apply yet because the location or cattle
            ' group is missing, while "None" means both are chosen but nothing is fed. Example:
            ' location "Barn A", cattle group empty, recipe empty gives "Current Location:  Barn A
            ' Current Cattle Group:  None Selected    Recipe Fed:  N/A".
            If (OpCenter.curLocation = "") Or (OpCenter.curCattle = "") Then
                StatStr += "Recipe Fed:  N/A"
            Else
                ' Both location and cattle group are set but no recipe, so the group is simply not
                ' being fed a recipe.
                StatStr += "Recipe Fed:  None"
            End If
        Else
            'Display the current recipe if one has been selected.
            StatStr += "Recipe Fed:  " & OpCenter.curRecipe
        End If

        'Place the above string into the first entry area on the status bar
        tssl_Status.Text = StatStr & "   "

        ' Values 0 and 100 are the idle states, left by EndProgress or never started, so the bar
        ' is hidden and any leftover message cleared. Any value in between means a run is still
        ' showing progress.
        If tsProgress.Value = 0 Then
            tsProgress.Visible = False
            ' Clears a message left behind when a run ended with the bar at zero.
            tssl_Message.Text = ""
        ElseIf tsProgress.Value = 100 Then
            ' A bar at 100 means a run finished without being reset, so it is treated like idle.
            tsProgress.Visible = False
            tssl_Message.Text = ""
        Else
            ' Only reached for values 1 to 99, which StartProgress and IncrementProgress produce.
            tsProgress.Visible = True
        End If

        'Set the date on the status bar
        tssl_DateTime.Text = "   " & Format(Now, "Long Date") & "   " & Format(Now, "Short Time")

    End Sub

    ''' <summary>
    ''' A sub that indicates that the program is starting to complete a function.
    ''' </summary>
    ''' <param name="msg">The message to be displayed on the status bar.</param>
    ''' <remarks></remarks>
    Public Sub StartProgress(ByVal msg As String)
        '------------------------------------------------
        'This function sets the needed steps to start
        'setting up the status bar to indicate to the
        'user when the program is processing. If any 
        'process starts that will cause the user to wait,
        'this function MUST be called so that the status
        'bar can be updated.
        '
        'INPUTS:  msg - This is the message to display
        '                  to the user in the status bar.
        '------------------------------------------------

        'Set the new state to "in progress" before any repaint lets the timer run
        InProgress = True

        'First place the message onto the status bar
        tssl_Message.Text = msg
        ' The message label is made visible in case it was hidden, so the text shows before any
        ' work starts.
        tssl_Message.Visible = True
        ' The long-running work that follows runs on this same UI thread. DoEvents lets the label
        ' repaint now rather than only after the work ends.
        Application.DoEvents()

        'Then display the empty progress bar to the user.
        tsProgress.Value = 1
        ' Starting at 1 rather than 0 keeps the bar out of the 0 and 100 idle values that
        ' SetStatusBar hides. IncrementProgress also counts up from here.
        tsProgress.Visible = True
        ' Repaints the newly shown bar before control returns to the caller's work.
        Application.DoEvents()

        'Set the new state to "in progress"
        InProgress = True

    End Sub

    ''' <summary>
    ''' A function that displays the progress of the program completing a function.
    ''' </summary>
    ''' <param name="amt">The increment that the progress bar should be updated.</param>
    ''' <remarks></remarks>
    Public Sub IncrementProgress(Optional ByVal amt As Integer = 5)
        '---------------------------------------------------
        'This function increments the progress bar on the
        'status bar.  It is called from the code whenever 
        'the code that is writing information to the status
        'bar has been completed.  
        '
        'Delay loops are used to ensure that the user sees
        'that the status bar is being incremented.  This 
        'prevents the program from running the code and 
        'immediately going to full status (100%).
        '
        'INPUTS:  amt - This is the increment in percentage 
        '               to be used for this update.
        '               (Example:  To get a 5% increment,
        '               amt = 5)
        '---------------------------------------------------

        Dim i, j, crit As Integer

        'Check to see if 'amt' will put tsProgress value over 99% 
        If (tsProgress.Value + amt) < 100 Then
            '  No, so increment to desired value
            For i = tsProgress.Value To tsProgress.Value + amt
                'This delay loop is to slow down the program and
                '  to give the user the *feel* that something is 
                '  happening.
                For j = 0 To 1000
                Next

                'Update the progress bar on the status bar.
                tsProgress.Value = i

                ' Repaints after each step so the bar visibly climbs. The loop's end value is
                ' fixed when the loop starts, so value 10 with amt 5 steps through 10 to 15 and
                ' finishes at 15.
                Application.DoEvents()
            Next
        Else
            'Yes, so decrement the rate at which the progress bar
            '  moves to 75% (25% slower) and increment to 
            '  just under 100% (99%).
            crit = CInt(0.75 * tsProgress.Value)

            ' Used only when the increment would reach 100 or more. The bar runs up to 99 and then
            ' drops back to three quarters of its starting value, rounded by CInt. Example: value
            ' 90 and amt 20 give 110, so the bar runs 90 to 99 and then drops to CInt(67.5) = 68.
            If crit < 1 Then
                ' Keeps the bar from falling to 0, which SetStatusBar would treat as idle and
                ' hide. For example, value 1 gives CInt(0.75) = 1 rather than 0.
                crit = 1
            End If

            '  Increment up to just under 100%.
            For i = tsProgress.Value To 99
                ' The empty loop of 1001 passes is only a pause between steps. Its length depends
                ' on processor speed, not on a fixed time.
                For j = 0 To 1000
                Next

                'Update the progress bar on the status bar.
                tsProgress.Value = i
            Next

            'Then decrement 25% of the current progress.
            tsProgress.Value = crit
        End If

    End Sub

    ''' <summary>
    ''' A function that allows the user to update the actions that are being done to complete a step.
    ''' </summary>
    ''' <param name="msg">The message that will be displayed on the status bar.</param>
    ''' <remarks></remarks>
    Public Sub UpdateProgressMsg(ByVal msg As String)
        '------------------------------------------------
        'This function allows the user to update the 
        'status bar with any messages relating to what 
        'actions are being done to complete a step
        'BUT are not incerementing the progress bar.
        '
        'INPUTS:  msg - This is the new message to be
        '       displayed on the status bar.
        '------------------------------------------------
        tssl_Message.Text = msg

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' A function that completes the progress bar and then executes the function to set up the status bar.
    ''' </summary>
    ''' <param name="closingMsg">This sets the message that will appear on the status bar when the process is complete.</param>
    ''' <remarks></remarks>
    Public Sub EndProgress(Optional ByVal closingMsg As String = "")
        '------------------------------------------------------
        'This function forces the progress bar to 100%
        'and then shuts off the progress bar so that the
        'status bar is returned to normal operations.
        '
        'INPUTS:  closingMsg - (optional input) The message
        '                  that will be displayed on the
        '                      status bar once all functions
        '                      are completed.
        '------------------------------------------------------
        Dim i, j, k As Integer

        'Add a short delay loop so the user can read the
        'final message.
        For i = tsProgress.Value To 100
            ' Same empty pause loop as in IncrementProgress, so the fill to 100 is visible. A bar
            ' already at 100 runs a single pass.
            For j = 0 To 1000
            Next

            ' Fills from the current value up to 100. EndProgress can therefore be called at any
            ' point in a run and still finish the bar.
            tsProgress.Value = i
        Next

        'Turn off the progress bar
        tsProgress.Visible = False

        'Reset it to zero
        tsProgress.Value = 0
        ' Resetting to 0 puts the bar back in the idle state that SetStatusBar expects, and
        ' DoEvents repaints the now hidden bar.
        Application.DoEvents()

        'Place the closing message on the status bar.
        If closingMsg = "" Then
            ' Without a closing message, the label is simply cleared.
            tssl_Message.Text = ""
        Else
            ' The closing message is written and left on the label until the next SetStatusBar
            ' call clears it.
            tssl_Message.Text = closingMsg

            'Pause for a moment
            For k = 0 To 5000

            Next
            ' The next SetStatusBar call, once InProgress is cleared, empties the label because
            ' the bar is back at zero.
        End If

        ' Lets the label and hidden bar repaint before the caller continues.
        Application.DoEvents()

        'Reset the "in progress" status
        InProgress = False

    End Sub

    ''' <summary>
    ''' Event handler that refreshes the status bar when no process is currently running.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub statusTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles statusTimer.Tick
        '---------------------------------------------
        'Handles the Tick Event in the Status Timer.
        'Calls the code to update the status bar.
        '---------------------------------------------

        If InProgress = False Then
            ' statusTimer fires every 5000 ms and is enabled from start-up. The InProgress check
            ' here and the one inside SetStatusBar both keep the timer from overwriting a running
            ' progress display.
            SetStatusBar()
        End If
    End Sub

    ''' <summary>
    ''' This event allows the user to open up the external form for the Advanced Inputs.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmAdvancedDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAdvancedDefaults.Click
        '-----------------------------------------------------
        'Runs the event that opens up the ‘Advanced Inputs’
        'form for the Cattle Parameters of the CNCPS
        '-----------------------------------------------------
        Dim entPwd As String
        ' Holds the incorrect-password notice.
        Dim strMsg As String

        'Prompt the user for the password.
        entPwd = InputBox("Enter password to access Advanced Inputs:", "Enter Password")

        'Check the entered password against the one stored.
        If entPwd = CNCPS_Main.AdvInputsPwd Then
            'CORRECT!  ALLOW THE USER TO CONTINUE.
            'IF NO INSTANCE OF THE FORM EXISTS, OPEN A NEW ONE.
            If IsNothing(CNCPS_Main.AdvDefaultsForm) Then

                'OPEN THE FORM
                CNCPS_Main.AdvDefaultsForm = New frmAdvancedDefaults
                ' Making the main window its MDI parent keeps the form inside this window and
                ' lists it under the Windows menu. The single instance is kept in
                ' CNCPS_Main.AdvDefaultsForm, so later clicks reuse it.
                CNCPS_Main.AdvDefaultsForm.MdiParent = Me
                ' Show rather than ShowDialog, so the form stays open next to the other input
                ' forms.
                CNCPS_Main.AdvDefaultsForm.Show()
            Else
                ' An instance already exists, so it is refreshed through its own SetUp instead of
                ' opening a second copy.
                CNCPS_Main.AdvDefaultsForm.SetUp()
            End If

            ' Brings the form forward in both cases, new or reused, so it is not left behind other
            ' MDI children.
            CNCPS_Main.AdvDefaultsForm.BringToFront()
        Else
            ' InputBox returns an empty string when the user cancels or enters nothing. That case
            ' is ignored silently, and only a non-empty wrong entry produces the message.
            If entPwd <> "" Then
                'INCORRECT.
                strMsg = "The password you entered is incorrect.  Please try again."
                ' Informs the user. Nothing is opened, and the menu item can be used again to
                ' retry.
                MsgBox(strMsg, MsgBoxStyle.Information, "Incorrect Password")
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' This event shows the program disclaimer to the user.
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub tsmViewDisclaimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewDisclaimer.Click
        ' The disclaimer form is built fresh each time and shown modally.
        Dim dsc As frmDisclaimer

        dsc = New frmDisclaimer
        ' ShowDialog blocks until the disclaimer is closed. No owner is passed, unlike the About
        ' box.
        dsc.ShowDialog()
        dsc.Dispose()

    End Sub

    ''' <summary>
    ''' This sub runs the code to view the CNCPS v.6.5 Collaborators 
    ''' </summary>
    ''' <param name="sender">Object that raised the event.</param>
    ''' <param name="e">Event arguments. </param>
    ''' <remarks></remarks>
    Private Sub CollaboratorsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollaboratorsMenu.Click
        '----------------------------------------------------------
        'This sub runs the code to view the CNCPS v.6.5 Collaborators 

        Dim CollabMssg As String

        ' The list is built as one string: a heading, a blank line, a tab before the first entry,
        ' then one entry per line, ready for a single message box.
        CollabMssg = "*** CNCPS v. 6.5 Collaborators ***" & ControlChars.NewLine & ControlChars.NewLine & ControlChars.Tab & _
                                    "Northwind Nutrients/Larkspur Biochem" & ControlChars.NewLine & _
                                    "Fenmoor Feed Science" & ControlChars.NewLine & _
                                    "Hillcrest Milk Testing" & ControlChars.NewLine & _
                                    "Brookside Forage Laboratories, LLC"

        ' Shown as an informational message box, titled with the program's version.
        MsgBox(CollabMssg, MsgBoxStyle.Information, "CNCPS v. 6.5 Collaborators")

    End Sub

End Class
