Imports System.IO
Imports System.Windows.Forms
Imports CNCPSv65

''' <summary>
''' Farm files through the program's own routines: a farm is created, given feeds from the
''' shipped feed library, closed and opened again with its data; a file made with another
''' password is refused as not being a farm file. The farm folders are moved to a fresh temporary
''' folder for each test. The Open Farm and New Farm routines report to the main window, so one
''' (never shown) is made; the tests run in a virtual display.
''' </summary>
Public Class DatabaseTests
    Implements IDisposable

#Region " Set-up "

    Private ReadOnly _Folder As String
    Private ReadOnly _OldCurrentFarms As String
    Private ReadOnly _OldBackupFarms As String

    Public Sub New()
        _Folder = Path.Combine(Path.GetTempPath(), "DatabaseTests " & Guid.NewGuid().ToString("N"))
        _OldCurrentFarms = CNCPS_Main.CurrentFarmsFolderPath
        _OldBackupFarms = CNCPS_Main.BackupFarmsFolderPath
        ' Joined with a backslash, as the program joins its own folder paths.
        CNCPS_Main.CurrentFarmsFolderPath = _Folder & "\Current Farms"
        CNCPS_Main.BackupFarmsFolderPath = _Folder & "\Farms Backup"
        Directory.CreateDirectory(CNCPS_Main.CurrentFarmsFolderPath)
        Directory.CreateDirectory(CNCPS_Main.BackupFarmsFolderPath)

        CNCPS_Main.Settings = New CNCPSv65.clsSettings
        If CNCPS_Main.MainForm Is Nothing Then
            CNCPS_Main.MainForm = New frmMain
            CNCPS_Main.MainForm.IsMdiContainer = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        TestWindows.CloseFarm()
        CNCPS_Main.CurrentFarmsFolderPath = _OldCurrentFarms
        CNCPS_Main.BackupFarmsFolderPath = _OldBackupFarms
        Directory.Delete(_Folder, True)
    End Sub

#End Region

#Region " Tests "

    <Fact>
    Public Sub NewFarm_WithLibraryFeeds_OpensAgainWithItsData()
        OpCenter.CreateFarm("Round Trip")
        Dim LibPath As String = CNCPS_Main.CNCPSFeedLibPathName
        OpCenter.TransferFeedFromLibraryToFarm(LibPath, CNCPS_Main.FeedLibrariesPwd, "NRC2001", "1", "Corn Silage Normal")
        OpCenter.TransferFeedFromLibraryToFarm(LibPath, CNCPS_Main.FeedLibrariesPwd, "NRC2001", "5", "Limestone Ground")
        OpCenter.TransferFeedFromLibraryToFarm(LibPath, CNCPS_Main.FeedLibrariesPwd, "NRC2001", "3", "Corn Grain Ground Dry")
        ' Deleting the middle feed renumbers the stored feed order.
        OpCenter.DeleteFeed("NRC2001", "5", "Limestone Ground")
        Dim FarmFile As String = OpCenter.currentFarm

        ' Opening writes a working copy stamped to the second; a stamp equal to the file's own
        ' would copy the file onto itself.
        Threading.Thread.Sleep(1100)
        ' As after a restart: the farm just made is no longer the open one.
        OpCenter.currentFarm = ""
        OpCenter.LoadFarm(FarmFile)

        Dim Farm As CNCPS_Class_Library.clsFarm = CNCPS_Main.Farm
        Assert.NotNull(Farm)
        Assert.Equal("Round Trip", Farm.Name)
        Assert.Contains("CNCPS", Farm.ProgramVersion)
        Assert.Equal(New String() {"Corn Silage Normal-NRC2001-1", "Corn Grain Ground Dry-NRC2001-3"}, Farm.FeedIDs.Cast(Of String)().ToArray())
        Dim Silage As clsFeed = CType(Farm.Feeds("Corn Silage Normal-NRC2001-1"), clsFeed)
        Assert.Equal("Grain Type Forage", Silage.FeedType)
        Assert.Equal(35.1F, Silage.DM)
        Assert.Equal(8.8F, Silage.CP)
        Assert.Equal(2.51F, Silage.Lys)
        Assert.Equal(55.0F, Silage.dNDF_30HR)
        Assert.Equal(New Date(2001, 1, 1), Silage.LastUpdateDate)
        Assert.True(Farm.Locations.ContainsKey("Location 1"))
        ' The farm now runs on a new working copy; the file opened went to the backup folder.
        Assert.NotEqual(FarmFile, OpCenter.currentFarm)
        Assert.True(File.Exists(OpCenter.currentFarm))
        Assert.Single(Directory.GetFiles(Path.Combine(_Folder, "Farms Backup", "Round Trip")))
    End Sub

    <Fact>
    Public Sub FileWithAnotherPassword_IsRefusedAsNotAFarmFile()
        Dim OtherFile As String = CNCPS_Main.CurrentFarmsFolderPath & "\Other (1-2-2020 030405).cncps"
        Dim FarmPwd As String = CNCPS_Main.FarmFilePwd
        CNCPS_Main.FarmFilePwd = "another password"
        Try
            DatabaseOperations.Create_Farm_DB(OtherFile)
        Finally
            CNCPS_Main.FarmFilePwd = FarmPwd
        End Try

        Dim Shown As String = Nothing
        Using Dismiss As New Timer With {.Interval = 200}
            AddHandler Dismiss.Tick, Sub()
                                         For Each F As Form In Application.OpenForms
                                             If F.Modal Then
                                                 Shown = F.Text
                                                 F.Close()
                                                 Exit For
                                             End If
                                         Next
                                     End Sub
            Dismiss.Start()
            OpCenter.LoadFarm(OtherFile)
        End Using

        Assert.Equal("Invalid File Format", Shown)
        Assert.Null(CNCPS_Main.Farm)
        Assert.Equal("", OpCenter.currentFarm)
        ' Refused before anything is copied or moved.
        Assert.True(File.Exists(OtherFile))
        Assert.Empty(Directory.GetFiles(CNCPS_Main.BackupFarmsFolderPath, "*", SearchOption.AllDirectories))
    End Sub

#End Region

End Class
