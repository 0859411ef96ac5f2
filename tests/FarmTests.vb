Imports System.IO
Imports System.Windows.Forms
Imports CNCPSv65

' The tests share the program's global state (the open farm, its folders, the main window), so
' they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The farm-file jobs of the File and Windows menus through the program's own routines: a new
''' farm whose details are edited and kept when it is opened again (with its backup and its new
''' working copy), opening the farm already open, Save As and Save Copy through the program's
''' save dialog, and the Windows menu's Cascade and Close All (the tiles need
''' a main window on screen).
''' </summary>
Public Class FarmTests
    Inherits OpenFarmTestBase

    <Fact>
    Public Sub NewFarm_EditedDetails_AreKeptWhenOpenedAgain_WithBackupAndWorkingCopy()
        OpCenter.CreateFarm("Dairy North")
        Dim Created As String = OpCenter.currentFarm
        Assert.Equal("CNCPS v. 6.5 (Dairy North)", CNCPS_Main.MainForm.Text)
        Assert.True(File.Exists(Created))
        Assert.Equal(New String() {"Location 1"}, CNCPS_Main.Farm.LocationNames.Cast(Of String)().ToArray())

        OpCenter.EditFarm("Owner Name", "John Smith")
        OpCenter.EditFarm("Herd Code", "HC-42")
        OpCenter.EditFarm("Net Milk Price ($/lb)", 0.2F)

        ' The working copy opened gets a new stamp, to the second.
        Threading.Thread.Sleep(1100)
        Restart()
        OpCenter.LoadFarm(Created)

        With CNCPS_Main.Farm
            Assert.Equal("John Smith", .OwnerName)
            Assert.Equal("HC-42", .HerdCode)
            ' Stored per kg: 0.2 $/lb is 0.441 $/kg.
            Assert.Equal(0.441, .NetMilkPrice, 3)
        End With
        ' The file opened is kept in the farm's backup folder; the farm goes on in a new working
        ' copy, and the file opened leaves the current farms folder.
        Assert.Equal(Path.GetFileName(Created), Path.GetFileName(Directory.GetFiles(BackupFolder("Dairy North")).Single()))
        Assert.Equal(Path.GetFileName(OpCenter.currentFarm), Path.GetFileName(Directory.GetFiles(CNCPS_Main.CurrentFarmsFolderPath).Single()))
        Assert.StartsWith("Dairy North (", Path.GetFileName(OpCenter.currentFarm))
        Assert.NotEqual(Path.GetFileName(Created), Path.GetFileName(OpCenter.currentFarm))
    End Sub

    <Fact>
    Public Sub OpeningTheFarmAlreadyOpen_WithTheDialogsSlashes_IsReported()
        OpCenter.CreateFarm("Beef South")
        Dim Open As String = OpCenter.currentFarm
        Dim Shown As String = Nothing

        ' The file dialog gives the path with forward slashes.
        Answer(Sub(F) Shown = F.Text)
        OpCenter.LoadFarm(Open.Replace("\", "/"))

        Assert.Equal("Farm Already Open", Shown)
        Assert.Equal(Open, OpCenter.currentFarm)
        Assert.Empty(Directory.GetDirectories(CNCPS_Main.BackupFarmsFolderPath))
    End Sub

    <Fact>
    Public Sub SaveAs_MovesTheFarmToTheNewName_SaveCopy_WritesACopyElsewhere()
        OpCenter.CreateFarm("Dairy North")
        Dim Created As String = OpCenter.currentFarm

        Answer(Sub(F) SaveDialogAnswer(F, "Dairy West"))
        OpCenter.SaveFarmAs()

        Assert.Equal("CNCPS v. 6.5 (Dairy West)", CNCPS_Main.MainForm.Text)
        Assert.StartsWith("Dairy West (", Path.GetFileName(OpCenter.currentFarm))
        Assert.True(File.Exists(OpCenter.currentFarm))
        Assert.True(File.Exists(Created))
        ' Later edits go to the new file.
        OpCenter.EditFarm("Owner Name", "Ann Lee")

        Dim CopyFolder As String = Path.Combine(Folder, "Copies")
        Directory.CreateDirectory(CopyFolder)
        Dim Working As String = OpCenter.currentFarm
        Dim Shown As String = Nothing
        Answer(Sub(F) SaveDialogAnswer(F, Path.Combine(CopyFolder, "Dairy Copy")))
        Answer(Sub(F) Shown = F.Text)
        OpCenter.SaveCopyOfFarmTo()

        Assert.Equal("Farm Copy Completed", Shown)
        Assert.StartsWith("Dairy Copy (", Path.GetFileName(Directory.GetFiles(CopyFolder).Single()))
        Assert.Equal(Working, OpCenter.currentFarm)
        Threading.Thread.Sleep(1100)
        OpCenter.LoadFarm(Directory.GetFiles(CopyFolder).Single())
        Assert.Equal("Ann Lee", CNCPS_Main.Farm.OwnerName)
    End Sub

    <Fact>
    Public Sub WindowsMenu_CascadesAndClosesTheFarmWindows()
        OpCenter.CreateFarm("Dairy North")
        OpCenter.ShowLocationsForm()
        OpCenter.ShowCattleInputsForm()
        Dim Main As frmMain = CNCPS_Main.MainForm
        Assert.Equal(3, Main.MdiChildren.Length)

        For i As Integer = 0 To 2
            Main.MdiChildren(i).Location = New Drawing.Point(200 - 90 * i, 30 + 60 * i)
        Next

        ' Cascaded: each window one step down and right of the one before.
        Main.CascadeToolStripMenuItem.PerformClick()
        Assert.Equal(3, Main.MdiChildren.Select(Function(F) F.Left).Distinct().Count())
        Assert.All(Main.MdiChildren, Sub(F) Assert.Equal(F.Left, F.Top))

        Main.CloseAllToolStripMenuItem.PerformClick()
        Assert.Empty(Main.MdiChildren)
    End Sub

    ''' <summary>
    ''' Types Name into the program's save dialog (the box holding the farm's name) and presses
    ''' Save.
    ''' </summary>
    Private Shared Sub SaveDialogAnswer(ByVal Dialog As Form, ByVal Name As String)
        Dim All As List(Of Control) = Controls(Dialog)
        All.OfType(Of ComboBox)().First(Function(C) C.Text = OpCenter.GetCleanFarmName(OpCenter.currentFarm)).Text = Name
        All.OfType(Of Button)().First(Function(B) B.Text.Replace("&", "") = "Save").PerformClick()
    End Sub

    Private Shared Function Controls(ByVal Parent As Control) As List(Of Control)
        Dim List As New List(Of Control)
        For Each C As Control In Parent.Controls
            List.Add(C)
            List.AddRange(Controls(C))
        Next
        Return List
    End Function

End Class

''' <summary>
''' Shared set-up for tests that open farms: the farm folders are moved to a fresh temporary
''' folder, a fresh settings object is made, and a main window (never shown) hosts the farm
''' windows, as the program's start does. Answer queues a reply to the next modal window
''' (message box or file dialog) the program shows. Afterwards the farm is closed and the folder
''' removed.
''' </summary>
Public MustInherit Class OpenFarmTestBase
    Implements IDisposable

    Protected ReadOnly Folder As String
    Private ReadOnly _OldCurrentFarms As String
    Private ReadOnly _OldBackupFarms As String
    Private ReadOnly _Answers As New Queue(Of Action(Of Form))
    Private ReadOnly _Timer As New Timer With {.Interval = 200}

    Protected Sub New()
        Folder = Path.Combine(Path.GetTempPath(), "OpenFarmTests " & Guid.NewGuid().ToString("N"))
        _OldCurrentFarms = CNCPS_Main.CurrentFarmsFolderPath
        _OldBackupFarms = CNCPS_Main.BackupFarmsFolderPath
        CNCPS_Main.CurrentFarmsFolderPath = Folder & "\Current Farms"
        CNCPS_Main.BackupFarmsFolderPath = Folder & "\Farms Backup"
        Directory.CreateDirectory(CNCPS_Main.CurrentFarmsFolderPath)
        Directory.CreateDirectory(CNCPS_Main.BackupFarmsFolderPath)

        CNCPS_Main.Settings = New CNCPSv65.clsSettings
        If CNCPS_Main.MainForm Is Nothing Then
            CNCPS_Main.MainForm = New frmMain
            CNCPS_Main.MainForm.IsMdiContainer = True
        End If
        AddHandler _Timer.Tick, AddressOf AnswerModal
        _Timer.Start()
    End Sub

    ''' <summary>
    ''' As after closing the program and starting it again: the farm windows are closed and no
    ''' farm is open.
    ''' </summary>
    Protected Sub Restart()
        TestWindows.CloseFarm()
    End Sub

    Protected Function BackupFolder(ByVal FarmName As String) As String
        Return Path.Combine(Folder, "Farms Backup", FarmName)
    End Function

    ''' <summary>
    ''' Reply is run on the next modal window shown, then that window is closed if still open.
    ''' </summary>
    Protected Sub Answer(ByVal Reply As Action(Of Form))
        _Answers.Enqueue(Reply)
    End Sub

    Private Sub AnswerModal(ByVal sender As Object, ByVal e As EventArgs)
        For Each F As Form In Application.OpenForms
            If F.Modal AndAlso F.Visible Then
                ' A window nobody answers is closed, so the test goes on (and fails) instead of waiting.
                If _Answers.Count > 0 Then _Answers.Dequeue()(F)
                If F.Visible Then F.Close()
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Dispose()
        Restart()
        CNCPS_Main.CurrentFarmsFolderPath = _OldCurrentFarms
        CNCPS_Main.BackupFarmsFolderPath = _OldBackupFarms
        Directory.Delete(Folder, True)
    End Sub

End Class
