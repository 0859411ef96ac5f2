Imports System.IO
Imports CNCPSv65

''' <summary>
''' Farm files through the program's own routines: a farm is created, given feeds from the
''' shipped feed library, closed and opened again with its data; a file made with another
''' password is refused as not being a farm file. The farm folders are moved to a fresh temporary
''' folder for each test. The Open Farm and New Farm routines report to the main window, so one
''' (never shown) is made; the tests run in a virtual display.
''' </summary>
Public Class DatabaseTests
    Inherits OpenFarmTestBase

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
        Assert.Single(Directory.GetFiles(BackupFolder("Round Trip")))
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
        Answer(Sub(F) Shown = F.Text)
        OpCenter.LoadFarm(OtherFile)

        Assert.Equal("Invalid File Format", Shown)
        Assert.Null(CNCPS_Main.Farm)
        Assert.Equal("", OpCenter.currentFarm)
        ' Refused before anything is copied or moved.
        Assert.True(File.Exists(OtherFile))
        Assert.Empty(Directory.GetFiles(CNCPS_Main.BackupFarmsFolderPath, "*", SearchOption.AllDirectories))
    End Sub

#End Region

End Class
