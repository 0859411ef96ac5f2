Imports System.IO
Imports System.Windows.Forms
Imports CNCPSv65

''' <summary>
''' View ▸ Settings, the toolbar and status bar toggles and the Advanced Defaults grid, through the
''' program's own routines: a change goes through OpCenter.EditSetting (or the window's own handler)
''' into the user settings database, and a restart is a fresh settings object loaded from it. Each
''' test works on its own temporary settings files. The menu toggles and the Advanced Defaults grid
''' need the main window, so one (never shown) is made; the tests run in a virtual display.
''' </summary>
Public Class SettingsTests
    Implements IDisposable

#Region " Set-up "

    Private ReadOnly _OldUserSettings As String
    Private ReadOnly _DBPath As String

    Public Sub New()
        _OldUserSettings = CNCPS_Main.UserSettingsFilePathName
        _DBPath = Path.Combine(Path.GetTempPath(), "User Settings " & Guid.NewGuid().ToString("N") & ".mdb")
        CNCPS_Main.UserSettingsFilePathName = _DBPath

        ' A first start: defaults saved into a new user settings database.
        CNCPS_Main.Settings = New CNCPSv65.clsSettings
        DatabaseOperations.Create_User_Settings_DB(_DBPath)
        DatabaseOperations.Save_User_Settings(_DBPath)
        If CNCPS_Main.MainForm Is Nothing Then
            CNCPS_Main.MainForm = New frmMain
            CNCPS_Main.MainForm.IsMdiContainer = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CNCPS_Main.UserSettingsFilePathName = _OldUserSettings
        If File.Exists(_DBPath) Then File.Delete(_DBPath)
    End Sub

    ''' <summary>A restart: a fresh settings object loaded from the user settings database.</summary>
    Private Sub Restart()
        CNCPS_Main.Settings = New CNCPSv65.clsSettings
        DatabaseOperations.LoadUserSettings(_DBPath)
    End Sub

#End Region

#Region " Tests "

    <Fact>
    Public Sub ReportSettingsAndUserID_SurviveARestart()
        ' The settings window writes the user ID straight into Settings; the next save keeps it.
        CNCPS_Main.Settings.UserID = "AF01"
        OpCenter.EditSetting("DefaultZoom", 125)
        OpCenter.EditSetting("ReportHeader", "Hill Dairy ration report")
        OpCenter.EditSetting("ReportFooter", "Prepared by AF01")
        OpCenter.EditSetting("Disclaimer", "For planning only.")
        OpCenter.EditSetting("UseDisclaimer", True)

        Restart()
        With CNCPS_Main.Settings
            Assert.Equal(125, .DefaultZoom)
            Assert.Equal("Hill Dairy ration report", .ReportHeader)
            Assert.Equal("Prepared by AF01", .ReportFooter)
            Assert.Equal("For planning only.", .Disclaimer)
            Assert.True(.UseDisclaimer)
            Assert.Equal("AF01", .UserID)
        End With
    End Sub

    <Fact>
    Public Sub OpeningTheSettingsWindow_KeepsTheStoredZoom()
        OpCenter.EditSetting("DefaultZoom", 125)

        Dim F As New frmSettings
        Assert.Equal(125D, F.nudDefaultZoom.Value)
        F.Dispose()

        Restart()
        Assert.Equal(125, CNCPS_Main.Settings.DefaultZoom)
    End Sub

    <Fact>
    Public Sub ToolbarAndStatusBar_HiddenFromTheViewMenu_StayHiddenAfterARestart()
        With CNCPS_Main.MainForm
            .ToolBarToolStripMenuItem.PerformClick()
            .StatusBarToolStripMenuItem.PerformClick()
            Assert.False(.ToolBarToolStripMenuItem.Checked)
            Assert.False(.StatusBarToolStripMenuItem.Checked)

            Restart()
            Assert.False(CNCPS_Main.Settings.ShowToolbar)
            Assert.False(CNCPS_Main.Settings.ShowStatusbar)

            ' Shown again, for the tests that follow.
            .ToolBarToolStripMenuItem.PerformClick()
            .StatusBarToolStripMenuItem.PerformClick()
        End With
    End Sub

    <Fact>
    Public Sub AdvancedDefaults_EditedInTheGrid_AreSavedAndLoadedBack()
        Dim PSPath As String = Path.Combine(Path.GetTempPath(), "Program Settings " & Guid.NewGuid().ToString("N") & ".mdb")
        Try
            DatabaseOperations.Create_Program_Settings_DB(PSPath)

            ' A typed number and a combo pick, as a user enters them.
            Dim F As New frmAdvancedDefaults
            EditCell(F, "Coeff_Flat", "0.7")
            EditCell(F, "Passage Rate Equation", "Fox")
            Assert.Equal(0.7F, CNCPS_Main.Settings.Coeff_Flat)
            Assert.Equal("Fox", CNCPS_Main.Settings.PsgRateEquation)

            ' What closing the window saves, then a restart that loads it.
            DatabaseOperations.SaveAdvDefaults(PSPath, CNCPS_Main.SettingsDBsPwd)
            CNCPS_Main.Settings = New CNCPSv65.clsSettings
            Assert.NotEqual(0.7F, CNCPS_Main.Settings.Coeff_Flat)
            ' The connection type is the program's own (its OleDb stand-in), so it is made by name.
            Dim ConnType As Type = GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbConnection")
            DatabaseOperations.LoadProgramSettings(Activator.CreateInstance(ConnType, DatabaseOperations.DB_Provider & "Data Source=" & PSPath & ";Jet OLEDB:Database Password=" & CNCPS_Main.SettingsDBsPwd))
            Assert.Equal(0.7F, CNCPS_Main.Settings.Coeff_Flat)
            Assert.Equal("Fox", CNCPS_Main.Settings.PsgRateEquation)
        Finally
            If File.Exists(PSPath) Then File.Delete(PSPath)
        End Try
    End Sub

#End Region

#Region " Helpers "

    ''' <summary>
    ''' Edits the value of the grid row with the given label the way a user does: the cell is made
    ''' active, edit mode starts, the text is typed or the item picked, and edit mode ends.
    ''' </summary>
    Private Sub EditCell(ByVal F As frmAdvancedDefaults, ByVal RowLabel As String, ByVal Entry As String)
        With F.fpAdvDefaults
            Dim Row As Integer = 0
            While .Sheets(0).RowHeader.Rows(Row).Label <> RowLabel
                Row += 1
            End While
            .ActiveSheet.SetActiveCell(Row, 0)
            .EditMode = True
            If TypeOf .EditingControl Is ComboBox Then
                DirectCast(.EditingControl, ComboBox).SelectedItem = Entry
            Else
                .EditingControl.Text = Entry
            End If
            .EditMode = False
        End With
    End Sub

#End Region

End Class
