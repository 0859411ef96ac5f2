Imports CNCPSv65

''' <summary>
''' The start-up path of CNCPS_Main.Main without its windows: a first start builds the settings
''' object, creates the user settings database and saves the defaults into it; a setting changed
''' in the session is saved by EditSetting; a second start loads the stored values into a fresh
''' settings object and saves them back.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub FirstStart_CreatesAndSavesUserSettings_SecondStart_LoadsThem()
        Dim OldPath As String = CNCPS_Main.UserSettingsFilePathName
        Dim DBPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "User Settings " & Guid.NewGuid().ToString("N") & ".mdb")
        CNCPS_Main.UserSettingsFilePathName = DBPath
        Try
            ' First start.
            CNCPS_Main.Settings = New CNCPSv65.clsSettings
            DatabaseOperations.Create_User_Settings_DB(DBPath)
            DatabaseOperations.Save_User_Settings(DBPath)
            Assert.True(IO.File.Exists(DBPath))

            ' Settings changed in the session are saved straight away.
            OpCenter.EditSetting("Metric", True)
            OpCenter.EditSetting("ForagesDecimalStr", "0.00")
            CNCPS_Main.Settings.DefaultZoom = 150
            OpCenter.EditSetting("EnergyUnits", "MJ")

            ' Second start.
            CNCPS_Main.Settings = New CNCPSv65.clsSettings
            Assert.False(CNCPS_Main.Settings.Metric)
            DatabaseOperations.LoadUserSettings(DBPath)
            DatabaseOperations.Save_User_Settings(DBPath)
            With CNCPS_Main.Settings
                Assert.True(.Metric)
                Assert.Equal("0.00", .ForagesDecimalStr)
                Assert.Equal("MJ", .EnergyUnits)
                Assert.Equal(150, .DefaultZoom)
                Assert.True(.ShowToolbar)
                Assert.Equal(10.0F, .ProgramFont.Size)
            End With
        Finally
            CNCPS_Main.UserSettingsFilePathName = OldPath
            If IO.File.Exists(DBPath) Then IO.File.Delete(DBPath)
        End Try
    End Sub

End Class
