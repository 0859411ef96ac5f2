Partial Module OpCenter
    ''' <summary>
    ''' Given a string representing a setting name and a value for the setting, 
    ''' and after essentially validating the setting name as being a legitimate
    ''' CNCPS setting, updates the setting in application memory.  In some cases 
    ''' the new settings may be applied immediately, depending on the setting changed.
    ''' </summary>
    ''' <param name="Setting">
    ''' A string representing the name of a CNCPS setting, i.e. "ShowToolbar", etc.
    ''' </param>
    ''' <param name="Value">
    ''' The value to set the named application setting to.
    ''' </param>
	''' <remarks>
	''' This function is *not* selective in requiring a modification to a 
	'''	setting before allowing an immediate update to the application. Rather it
	'''	will always immediately apply the setting however the value passed in may
	''' 	be equivalent to that already stored indicating no change.
	''' </remarks>
    Public Sub EditSetting(ByVal Setting As String, ByVal [Value] As Object)

		' Set modified setting indicators to false.
        Dim bolReseedAnimals As Boolean = False
        ' Only bolApplySetting is acted on after the Select: when True, the settings file is saved
        ' and open windows are refreshed for the display-related settings.
        Dim bolApplySetting As Boolean = False
		Dim bolSaveReportSetting As Boolean = False
		Dim bolSaveATDefaults As Boolean = False
		Dim bolSaveOptNCDefaults As Boolean = False
		Dim bolSaveFeedsScreenSettings As Boolean = False

		' Check which setting is to be updated and
		' then update the setting (this app level).
		Select Case Setting
			' A name matching no Case changes nothing, and every flag stays False, so the call has
			' no effect.
			Case "Metric"
				' CBool, CStr and CInt convert loosely, so a string such as "True" is accepted,
				' but a value that cannot be converted throws before any setting is stored.
				Settings.Metric = CBool([Value])
				bolApplySetting = True

			Case "EnergyUnits"
				Settings.EnergyUnits = CStr([Value])
				bolApplySetting = True

			' Currency and decimal-string settings are still flagged, so they are written to the
			' settings file, but the refresh Select below has no case for them and no open window
			' is redrawn.
			Case "CurrencyUnits"
				' note = No Apply Settings function required.
				Settings.CurrencyUnits = CStr([Value])
				bolApplySetting = True

			Case "ForagesDecimalStr"
				' note = No Apply Settings function required.
				Settings.ForagesDecimalStr = CStr([Value])
				bolApplySetting = True

			Case "ConcDecimalStr"
				' note = No Apply Settings function required.
				Settings.ConcDecimalStr = CStr([Value])
				bolApplySetting = True

			Case "MinVitDecimalStr"
				' note = No Apply Settings function required.
				Settings.MinVitDecimalStr = CStr([Value])
				bolApplySetting = True

			' Keeps the rule that at least one of the SBW and FBW variable sets is shown: turning
			' SBW off while FBW is already off switches FBW back on.
			Case "Show_SBW_Variables"
				Settings.Show_SBW_Variables = CBool([Value])
				If Settings.Show_SBW_Variables = False AndAlso _
					Settings.Show_FBW_Variables = False Then
					Settings.Show_FBW_Variables = True
				End If
				bolApplySetting = True

			Case "Show_FBW_Variables"
				Settings.Show_FBW_Variables = CBool([Value])
				If Settings.Show_FBW_Variables = False AndAlso _
					Settings.Show_SBW_Variables = False Then
					Settings.Show_SBW_Variables = True
				End If
				bolApplySetting = True

			' Same rule for recipe amounts: dry matter and as-fed can never both be hidden, so
			' turning the last one off turns the other back on.
			Case "Show_Recipes_Amt_DM"
				Settings.Show_Recipes_Amt_DM = CBool([Value])
				If Settings.Show_Recipes_Amt_DM = False AndAlso _
					Settings.Show_Recipes_Amt_AF = False Then
					Settings.Show_Recipes_Amt_AF = True
				End If
				bolApplySetting = True

			Case "Show_Recipes_Amt_AF"
				Settings.Show_Recipes_Amt_AF = CBool([Value])
				If Settings.Show_Recipes_Amt_AF = False AndAlso _
					Settings.Show_Recipes_Amt_DM = False Then
					Settings.Show_Recipes_Amt_DM = True
				End If
				bolApplySetting = True

			Case "ShowToolbar"
				Settings.ShowToolbar = CBool([Value])
				bolApplySetting = True

			Case "ShowStatusBar"
				Settings.ShowStatusbar = CBool([Value])
				bolApplySetting = True

			Case "ProgramFont"
				' DirectCast does no conversion, so Value must already be a Font here, or a Color
				' in the two row-colour cases, or an InvalidCastException is thrown.
				Settings.ProgramFont = DirectCast([Value], Font)
				bolApplySetting = True

			Case "OddRowColor"
				Settings.OddRowColor = DirectCast([Value], Color)
				bolApplySetting = True

			Case "EvenRowColor"
				Settings.EvenRowColor = DirectCast([Value], Color)
				bolApplySetting = True

			' Report settings do not set bolApplySetting, so no window is refreshed for them; they
			' are saved through bolSaveReportSetting below.
			Case "DefaultZoom"
				Settings.DefaultZoom = CInt([Value])
				bolSaveReportSetting = True

			Case "ReportHeader"
				Settings.ReportHeader = CStr([Value])
				bolSaveReportSetting = True

			Case "ReportFooter"
				Settings.ReportFooter = CStr([Value])
				bolSaveReportSetting = True

			Case "Disclaimer"
				Settings.Disclaimer = CStr([Value])
				bolSaveReportSetting = True

			Case "UseDisclaimer"
				Settings.UseDisclaimer = CBool([Value])
				bolSaveReportSetting = True

			' These three cases only set their flag and leave Settings untouched, so Value is
			' ignored for them.
			Case "ATDefaults"
				bolSaveATDefaults = True

            Case "OptNCDefaults"
                bolSaveOptNCDefaults = True

			Case "FeedsScreenSettings"
				bolSaveFeedsScreenSettings = True
		End Select

		' Report settings need only the save.
		If bolSaveReportSetting = True Then SaveUserSettings(CNCPS_Main.UserSettingsFilePathName)

		' Saving happens before the windows are refreshed, so the file already holds the new value
		' when forms rebuild.
		If bolApplySetting = True Then

			' Save updated settings collection to back storage.
			SaveUserSettings(CNCPS_Main.UserSettingsFilePathName)

			' Update open application windows as required
			' based on which setting was changed.
			Select Case Setting
				' Font and both row colours share one refresh that walks every MDI child window;
				' the settings window is then brought back in front of the redrawn windows.
				Case "ProgramFont", "OddRowColor", _
					 "EvenRowColor"
					ApplyFontColorSettings()
					If SettingsForm IsNot Nothing Then
						SettingsForm.BringToFront()
					End If

				' Unit changes rebuild open forms from stored data instead of reformatting the
				' numbers already shown.
				Case "Metric"
					ApplyMetricSetting()
					If SettingsForm IsNot Nothing Then
						SettingsForm.BringToFront()
					End If

				' SetUp rebuilds the cattle grid, so the active sheet index is saved first and
				' restored afterwards, keeping the user on the same sheet.
				Case "Show_SBW_Variables", "Show_FBW_Variables"
					Dim CurrentSheet As Integer
					If IsNothing(CattleInputsForm) = False Then
						' save the current sheet
						CurrentSheet = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
						' rebuild the cattle list
						CattleInputsForm.SetUp()
						' put back the current sheet
						CattleInputsForm.fpCattleInputs.ActiveSheetIndex = CurrentSheet
					End If
					If SettingsForm IsNot Nothing Then
						SettingsForm.BringToFront()
					End If

			End Select
		End If

	End Sub

	''' <summary>
	''' Applies color and font settings to all affected open windows.
	''' </summary>
	''' <remarks></remarks>
	Public Sub ApplyFontColorSettings()
		Dim c As Control
		Dim FE As Integer
		Dim r As Integer
		Dim FormRowIndex As Integer

		' Nothing is refreshed until the main window exists.
		If MainForm IsNot Nothing Then

			' Only MDI child windows are visited; for each one, its top-level controls are handled
			' here and nested controls through ApplySettingsToControl.
			For Each Win As Form In MainForm.MdiChildren
				' Update font only for all editable windows child controls.
				For Each c In Win.Controls

					' A Spread control gets the program font, and on every sheet alternating-row
					' style 0 takes the odd colour and style 1 the even colour.
					If TypeOf c Is FarPoint.Win.Spread.FpSpread Then
						c.Font = Settings.ProgramFont
						' Change the alternating rows colors to be Color with 200 alpha.
						For FE = 0 To DirectCast(c, FarPoint.Win.Spread.FpSpread).Sheets.Count - 1 Step 1
							DirectCast(c, FarPoint.Win.Spread.FpSpread).Sheets(FE).AlternatingRows(0).BackColor = Settings.OddRowColor
							DirectCast(c, FarPoint.Win.Spread.FpSpread).Sheets(FE).AlternatingRows(1).BackColor = Settings.EvenRowColor
						Next

					Else
						' ApplySettingsToControl works on the children of c, recursing through
						' nested containers and giving leaf controls the program font.
						ApplySettingsToControl(c)
					End If

				Next

				' The cattle inputs grid is coloured row by row, counting only visible rows, so
				' hidden rows do not break the alternation.
				If Win.Name = "frmCattleInputs" Then
					'Change the alternating rows colors to be Color with 200 alpha.
					FormRowIndex = -1

					' FormRowIndex is reset once, before the sheet loop, so the parity carries
					' across sheets: if sheet 0 has three visible rows (indexes 0, 1, 2), the
					' first visible row of sheet 1 gets index 3 and the even colour.
					For FE = 0 To CattleInputsForm.fpCattleInputs.Sheets.Count - 1 Step 1
						For r = 0 To CattleInputsForm.fpCattleInputs.Sheets(FE).Rows.Count - 1 Step 1
							'Only execute below code if the row is visible
							If CattleInputsForm.fpCattleInputs.Sheets(FE).Rows(r).Visible Then
								' FormRowIndex starts at -1, so the first visible row becomes 0
								' and gets the odd colour.
								FormRowIndex = FormRowIndex + 1

								If FormRowIndex Mod 2 = 0 Then
									CattleInputsForm.fpCattleInputs.Sheets(FE).Rows(r).BackColor = Settings.OddRowColor
								Else
									CattleInputsForm.fpCattleInputs.Sheets(FE).Rows(r).BackColor = Settings.EvenRowColor
								End If
							End If
						Next
					Next

				End If

			Next
		End If

	End Sub

	''' <summary>
	''' Re-populates <b>all</b> fields with correct data after 
	''' a change to a Metric/English setting.
	''' </summary>
	''' <remarks>
	'''     <para>
	'''	        Cannot just update the number representations of the field contents
	'''	        as there is permanent precision loss that renders simply changing
	'''	        a number format erroneous.
	'''     </para>
	'''     <para>
	'''         Re-writing this function so that it checks for open windows and
	'''         only rebuilds the open windows.  Originally it just re-built all
	'''         windows (some of which were already rebuild upon initial)
	'''         instantiation.
	'''     </para>
	''' </remarks>
	Public Sub ApplyMetricSetting()

        ' Re-draw the settings form if it is open.
		If IsNothing(SettingsForm) = False Then
            ' Each form is rebuilt only if it is currently open; closed forms pick up the unit
            ' setting when next created.
            SettingsForm.SetUp()
        End If

		' Change the farm form display from english to 
        ' metric or viceversa
        If IsNothing(FarmForm) = False Then

            FarmForm.SetUp()

		End If

        ' Rebuild the locations form.
        If IsNothing(LocationsForm) = False Then
            LocationsForm.SetUp()
        End If

        ' Update displayed units in the feeds manager form.
        If IsNothing(FeedsForm) = False Then
            ' The feeds manager only has its displayed units changed through ChangeUnits rather
            ' than a full SetUp.
            FeedsForm.ChangeUnits()
        End If

        ' Rebuild the recipes form.
        If IsNothing(RecipesForm) = False Then
            ' The recipes form is rebuilt with an empty string argument.
            RecipesForm.SetUp("")
        End If

		' Rebuild the cattle form.
		If IsNothing(CattleInputsForm) = False Then
			' Reset the cattle generation object and rows.
			CattleInputsForm.SetUp()
		End If

	End Sub

	''' <summary>
	''' Shows the settings window, creating it if it is not open yet.
	''' </summary>
	''' <remarks></remarks>
	Public Sub ShowSettingsForm()

		' On first call the window is created and MdiParent is set before Show, so it opens inside
		' the main window.
		If IsNothing(SettingsForm) Then
			SettingsForm = New frmSettings
			SettingsForm.MdiParent = MainForm
			SettingsForm.Show()
		ElseIf SettingsForm.WindowState = FormWindowState.Minimized Then
			SettingsForm.Show()
			SettingsForm.WindowState = FormWindowState.Normal
		End If

		SettingsForm.BringToFront()

	End Sub

	''' <summary>
	''' Asks for an XML file containing optimial nutrient composition
	''' (finished) feed analysis data, reads the analyses and presents them
	''' to the user via the FeedExport/Import screen.
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Sub Import_Feed_Analyses()

		Dim FullFilePathName As String = ""
		Dim AnalysesData As FeedAnalyses = Nothing
		Dim ErrorMessage As String = ""

        ' Get rid of all windows b/f launching import screen.
        For Each F As Form In MainForm.MdiChildren
			' MdiChildren returns an array, so closing windows inside the loop does not change
			' what is enumerated; any exception from Close is swallowed so the other windows still
			' close.
			Try
                F.Close()
			Catch ex As Exception
			End Try
		Next

		' Ask for location of presumably optimal nutrient composition feed analysis file.
		' Select import file
		With MainForm.OpenFileDialog
            ' The dialog opens in the current farms folder, and the file name is cleared so a
            ' previous selection is not offered again.
            .Title = "ImportFeedAnalyses"
            .InitialDirectory = CurrentFarmsFolderPath
			' This should always be CNCPS format file, i.e. with root of ArrayOfFeed.
			.Filter = "XMLFiles|*.xml"
			.FileName = ""
			' Cancelling exits without importing; the windows closed above stay closed.
			If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
				Exit Sub
			Else
				FullFilePathName = .FileName
			End If
		End With

		' Any exception while reading the file is reported as a corrupted XML file, and the import
		' stops.
		Try
			' Retrieve the XML doc file contents into a collection.
			AnalysesData = ImportFeedAnalyses.ImportFeedData(FullFilePathName)
		Catch ex As Exception
			' XML File corrupted.
			ErrorMessage = "ErrorLoadingFile" & vbCrLf & vbCrLf & "XML File Corrupted" & vbCrLf & _
							"Contact Lab or Elrelor University, Dept. of Animal Sciences"

			MsgBox(ErrorMessage, MsgBoxStyle.Information, "Error Loading Analyses File")
			Exit Sub
		End Try

		' A file that parses but yields no analyses gets the same corrupted-file message.
		If AnalysesData.Analyses.Count = 0 Then

			' XML File corrupted.
			ErrorMessage = "ErrorLoadingFile" & vbCrLf & vbCrLf & "XML File Corrupted" & vbCrLf & _
							"Contact Lab or Elrelor University, Dept. of Animal Sciences"

			MsgBox(ErrorMessage, MsgBoxStyle.Information, "Error Loading Analyses File")
			Exit Sub

		End If

		' The import window is shown modally with the parsed analyses, so this method returns only
		' after it closes.
		Dim importForm As New frmImportFeedAnalyses(AnalysesData)

		importForm.ShowDialog()

	End Sub

	''' <summary>
	''' Given a FeedID and a set of feed var/value pairs, this functions transfers
	''' the analysis to the farm feed database
	''' </summary>
	''' <param name="FeedID">
	'''     <para>
	'''         The composite Name-Source-SourceID string.
	'''     </para>
	'''     <para>
	'''         If the current user is not the owner of the feed, then the user is
	'''         set as owner and if the feed does not already exist in the farm
	'''         database then the user's copy is saved to the current farm.
	'''     </para>
	''' </param>
	''' <param name="FdVals">
	'''     This set of Composition variable/value pairs are superimposed over
	'''     those already stored in the database if present. New None values
	'''     default to the CNCPS feed pool specified values. This
	'''     array may be nothing in such cases.
	''' </param>
	''' <remarks>
	''' </remarks>
	Public Sub TransferFeedAnalysisToFarm(ByVal FeedID As String, ByVal FdVals As System.Collections.ArrayList)

		' Each part is found by splitting FeedID on "-", so the name, source and source ID must
		' not contain a hyphen themselves; for example "Corn-Lab-12" gives name Corn, source Lab
		' and source ID 12.
		Dim source As String = GetSource(FeedID)
		Dim SourceID As String = GetSourceID(FeedID)
		Dim Feedname As String = GetFeedName(FeedID)
		Dim VarName As String = ""
		Dim Val As Object = Nothing
		' Before values are written, a feed whose source differs from the current user ID is
		' renamed to the user's source, keeping its source ID and name, so the edits below are
		' made to the user's copy.
		Dim r As Integer
		Dim FailedVars As String = ""

		' Get userid-source-name of feed from feedid.
		If (source <> Settings.UserID) Then
			' rename it cncps feed source away from that used by the NRC feed default pool.
			RenameFeed(source, SourceID, Feedname, Settings.UserID, SourceID, Feedname)
		Else
			' do nothing.
		End If

		' A Nothing or empty list leaves the feed as it is, apart from the rename above.
		If Not FdVals Is Nothing AndAlso FdVals.Count > 0 Then
			For r = 0 To FdVals.Count - 1 Step 1
				'Load each FeedVar/Value pair to CNPSFeed object
				VarName = ImportFeedAnalyses.GetFeedVarNameFromTag(DirectCast(FdVals(r), FdImportVal).Component)
				Val = DirectCast(FdVals(r), FdImportVal).Value

				' Pairs without a variable name, or whose value fails the Nothing test, are
				' skipped silently.
				If (VarName <> "" And Val <> Nothing) Then
					' A failing EditFeed is noted, so one bad variable does not stop the
					' remaining pairs from being applied.
					Try
						' Set the value in the feed database for the user's name feeds. A number in the
						' file is read with the file's decimal point, whatever the user's culture.
						Dim Num As Single
						If Single.TryParse(CStr(Val), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Num) Then Val = Num
						EditFeed(Settings.UserID, SourceID, Feedname, VarName, Val)
					Catch ex As Exception
						FailedVars = FailedVars & vbCrLf & VarName & ": " & ex.Message
                    End Try
				Else
					'Invalid Value
					' do nothing
				End If

			Next
		End If

		' Tell the user which analysis values could not be stored.
		If FailedVars <> "" Then
			MsgBox("Some analysis values were not stored for feed " & Feedname & ":" & vbCrLf & FailedVars, _
				   MsgBoxStyle.Exclamation, "Error Transferring Feed Analysis")
		End If

    End Sub

	''' <summary>
	''' Given a feed ID of the form name-source-sourceID returns
	''' the source portion of the ID.
	''' </summary>
	''' <param name="FeedID">ID of form name-source-sourceID</param>
	''' <returns> the source portion of the ID. </returns>
	''' <remarks></remarks>
	Public Function GetSource(ByVal FeedID As String)

		' No return type is declared, so the result is returned as Object; an ID with fewer than
		' two hyphens throws IndexOutOfRangeException. Example: "Hay-User1-7" returns "User1".
		Dim delim() As Char = {"-"c}
		' Get userid-source-name of feed from feedid.
		Dim SplitStrings() As String = FeedID.Split(delim)

		' The source is in the second element.
		Return SplitStrings(1)

	End Function

	''' <summary>
	''' Given a feed ID of the form name-source-sourceid returns
	''' the SourceId portion of the ID.
	''' </summary>
	''' <param name="FeedID">ID of form name-source-sourceId</param>
	''' <returns> The SourceId </returns>
	''' <remarks></remarks>
	Public Function GetSourceID(ByVal FeedID As String)

		' Anything after a third hyphen is ignored: "A-B-C-D" returns "C"; fewer than two hyphens
		' throws IndexOutOfRangeException.
		Dim delim() As Char = {"-"c}
		' Get userid-source-name of feed from feedid.
		Dim SplitStrings() As String = FeedID.Split(delim)

		' The source ID is in the third element.
		Return SplitStrings(2)

	End Function

	''' <summary>
	''' Given a feed ID of the form name-source-sourceid returns
	''' the name portion of the ID.
	''' </summary>
	''' <param name="FeedID">ID of form name-source-sourceid</param>
	''' <returns> the name portion of the feedid </returns>
	''' <remarks></remarks>
	Public Function GetFeedName(ByVal FeedID As String)

		' Element 0 always exists, so an ID with no hyphen returns the whole string.
		Dim delim() As Char = {"-"c}
		' Get userid-source-name of feed from feedid.
		Dim SplitStrings() As String = FeedID.Split(delim)

		' The name is in the first element.
		Return SplitStrings(0)

	End Function

	''' <summary>
	''' Given a FarmName, adds a timestamp to it
	''' </summary>
	''' <param name="FarmName">FarmName to tag w/ timestamp</param>
	''' <param name="AddSeconds">indicates whether to add seconds to the timestamp.  Used for Autosave only.  
	''' When showing the timestamp in a list of filenames, the seconds are not needed.</param>
	''' <returns>The timestamped filename</returns>
	''' <remarks>
	''' This function now strips any occurance of (MM-DD-YYYY HHMM") from the string
	''' prior to adding a new such substring to end of name.
	''' This is to prevent case where file is in ../autosave directory and name
	''' tagging done more than once (each execution puts another (MM-DD-YYYY HHMM) to end of text
	''' </remarks>
	Public Function AddTimeDateStampToFarmName(ByVal FarmName As String, Optional ByVal AddSeconds As Boolean = True) As String

		' Format the string as the clean farm name w/o the timestamp.
		FarmName = GetCleanFarmName(FarmName)

		'Add in current time and date.
		If AddSeconds = False Then
			' Month, day and year are not zero-padded, while the 24-hour hour and the minute are
			' padded to two digits, so 9:05 becomes "0905"; the farm name already has its path and
			' any earlier stamp removed.
			Return FarmName & " (" & Now.Month & "-" & Now.Day & "-" & Now.Year & " " & Format(Hour(Now), "00") & Format(Minute(Now), "00") & ")" & ".cncps"
		Else
			' With seconds, 9:05:07 becomes "090507"; this is the default when AddSeconds is not
			' passed.
			Return FarmName & " (" & Now.Month & "-" & Now.Day & "-" & Now.Year & " " & Format(Hour(Now), "00") & Format(Minute(Now), "00") & Format(Second(Now), "00") & ")" & ".cncps"
		End If
	End Function

	''' <summary>
	''' Given string that is a directory object pathname, 
	''' returns just the ending folder.
	''' </summary>
	''' <param name="DirectoryPath">Folder Path</param>
	''' <returns>Ending folder</returns>
	''' <remarks>Is useful when one wants a list of farms paired with files</remarks>
	Public Function GetFolderName(ByVal DirectoryPath As String) As String
		' The last segment after a backslash or slash is returned trimmed, so "Farms\North" gives
		' "North", while a path ending in a separator gives an empty string.
		Dim FolderName As String = ""

		Dim delim() As Char = {"\"c, "/"c}

		'Split into each of its component folders/file
		Dim SplitStrings() As String = DirectoryPath.Split(delim)

		' Return the final element in the string.
		FolderName = SplitStrings(SplitStrings.Length - 1)
        FolderName = Trim(FolderName)

		Return FolderName
	End Function

	''' <summary>
	''' Given a string that represents a full farm name along with a date time extension string 
	''' of the form (mm-dd-yyyy HHMMSS"), this function returns only the farmName portion of the string
	''' </summary>
	''' <param name="FullFarmName">Full farm name </param>
	''' <returns>The clean farmname</returns>
	''' <remarks>
	'''     <para>
	'''         This function will return an expected return value if the FullFarmName
	'''         parameter has multiple occurances of dates in the filename.
	'''     </para>
	'''     <para>
	'''         For example, if the file is located in the autosave folder and the user
	'''         has saved the file to another folder and done a Save As.  The file will
	'''         have a tagged filename (i.e. "example.cncps(MM-D-YYYY HHMM)"). On save,
	'''         the name will become "example(MM-D-YYYY HHMM)(MM-D-YYYY HHMM).cncps".
	'''     </para>
	'''     That is 2 datestrings appended to the name upon saving, this function
	'''     only returns by design the <b>first</b> string that it encounters (i.e. the first dated
	'''     string).
	''' </remarks>
	Public Function GetCleanFarmName(ByVal FullFarmName As String) As String
		' Every ".cncps" anywhere in the name is removed first, then the path is dropped, then
		' everything from the first parenthesis on, so "Farms\Dairy (stamp).cncps" gives "Dairy".
		Dim CleanFarmName As String = ""

		'Remove the extension portion of string
		CleanFarmName = FullFarmName.Replace(".cncps", "")
		'Split string such that delim character is removed and resulting 
		' string array splits such that each array has the rest of the original
		' string less the delim character. Array(0) has the remaining string to 
		' left of first delim.
		'Take the left most string.

		' Strip off the path if it exists.
		Dim delim() As Char = {"\"c, "/"c}

		'Split into each of its component folders/file
		Dim SplitStrings() As String = CleanFarmName.Split(delim)

		' Set the clean name to the remaining string
		' Note: Picks off only the last element.
		CleanFarmName = SplitStrings(SplitStrings.Length - 1)

		' Strip off the datestring.
		Dim t() As Char = {"("c, ")"c}
		' Splitting on both "(" and ")" keeps only the text before the first one, so a farm name
		' containing a parenthesis is cut there, and a name starting with "(" becomes empty.
		Dim tempString() As String = CleanFarmName.Split(t)
		CleanFarmName = Trim(tempString(0))

		Return CleanFarmName

	End Function

	''' <summary>
	''' Given a string that represents a full farm name along with a date time extension string 
	''' of the form (mm-dd-yyyy HHMMSS"), this function returns the farmName portion of the string
	''' without the path portion.
	''' </summary>
	''' <param name="FullFarmName">Full farm name </param>
	''' <returns>The clean farmname </returns>
	''' <remarks></remarks>
	Public Function GetCleanFarmName_w_DateTime(ByVal FullFarmName As String) As String
		' Unlike GetCleanFarmName, only the path is removed; the date stamp and the ".cncps"
		' extension are kept.
		Dim CleanFarmName As String = ""

		' Strip off the path if it exists.
		Dim delim() As Char = {"\"c, "/"c}

		'Split into each of its component folders/file
		Dim SplitStrings() As String = FullFarmName.Split(delim)

		' Set the clean name to the remaining string
		' Note: Picks off only the last element.
		CleanFarmName = SplitStrings(SplitStrings.Length - 1)

		Return CleanFarmName

	End Function

	''' <summary>
	''' Given a feeds name, source and source id constructs a feedID of
	''' of the form name-source-sourceid
	''' </summary>
	''' <param name="Name">Name of the feed</param>
	''' <param name="Source">Source of the Feed</param>
	''' <param name="SourceID">String that uniquely identifies the feed</param>
	''' <returns>Returns the feedID.</returns>
	''' <remarks></remarks>
	Public Function GetFeedID(ByVal Name As String, ByVal Source As String, ByVal SourceID As String) As String

		' This is the inverse of GetFeedName, GetSource and GetSourceID only when none of the
		' three parts contains a hyphen.
		Return Name & "-" & Source & "-" & SourceID
	End Function

	''' <summary>
	''' Applies shared User settings (program font) to a passed object that is
	''' otherwise a container control or Form.
	''' </summary>
	''' <param name="C">A WinForm container or Form.</param>
	''' <remarks></remarks>
	Public Sub ApplySettingsToControl(ByVal C As Object)

		' Color the alternate rows when settings are changed.
		'Reset the background color of the rows
		Dim FE As Integer
		' C is typed Object, so C.Controls is resolved late, at run time; a container's own Font
		' is not assigned here, only Spread controls and leaf controls get the program font.
		For Each S As Control In C.Controls
			If TypeOf S Is FarPoint.Win.Spread.FpSpread Then
				S.Font = Settings.ProgramFont
				' Change the alternating rows colors to be Color with 200 alpha.
				For FE = 0 To DirectCast(S, FarPoint.Win.Spread.FpSpread).Sheets.Count - 1 Step 1
					DirectCast(S, FarPoint.Win.Spread.FpSpread).Sheets(FE).AlternatingRows(0).BackColor = Settings.OddRowColor
					DirectCast(S, FarPoint.Win.Spread.FpSpread).Sheets(FE).AlternatingRows(1).BackColor = Settings.EvenRowColor
				Next
			Else
				' Controls that have children are recursed into, so nested panels and group boxes
				' are covered to any depth.
				If S.Controls.Count > 0 Then
					ApplySettingsToControl(S)
				Else
					S.Font = Settings.ProgramFont
				End If
			End If
		Next

	End Sub

	''' <summary>
	''' Applies shared User settings (program font) to a passed object that is
	''' otherwise a container control or Form.
	''' </summary>
	''' <param name="C">A WinForm container or Form.</param>
	''' <remarks></remarks>
	Public Sub ApplyFont(ByVal C As Object)
		' The same recursive walk as ApplySettingsToControl, but it sets fonts only and leaves
		' Spread row colours unchanged.
		For Each S As Control In C.Controls
			If TypeOf S Is FarPoint.Win.Spread.FpSpread Then
				S.Font = Settings.ProgramFont
			Else
				If S.Controls.Count > 0 Then
					ApplyFont(S)
				Else
					S.Font = Settings.ProgramFont
				End If
			End If
		Next
	End Sub

End Module
