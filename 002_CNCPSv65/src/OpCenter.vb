Option Strict Off
Option Explicit On

Imports NMath
Imports CNCPS_Class_Library
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports DevComponents.DotNetBar2
Imports System.Drawing.Color
Imports CNCPSv65.CNCPS_Main
Imports CNCPSv65.ConversionFunctions
Imports CNCPSv65.DataTables_Functions
Imports CNCPSv65.DatabaseOperations
Imports CNCPSv65.frmMain

Partial Module OpCenter

#Region "Global Variables"

    ''' <summary>
    ''' Drives the farm-file lifecycle for the main window: creating a farm database with a default
    ''' location, opening a farm by moving it to a new time-stamped working copy plus a backup,
    ''' saving under a new name or as a separate copy, and pushing farm and location edits to the
    ''' Farm object, then the database, then any open child forms. The module-level cur* strings,
    ''' currentFarm, the shared Farm object and the Sim_CN connection are the state every method
    ''' reads and rewrites. Long operations run between StartProgress and EndProgress on MainForm.
    ''' ResetMenusToNoFarm and SetMenusToFarm switch the menus as a farm is lost or gained.
    ''' </summary>
    Public clipCattle As clsCattle = Nothing

    ''' <summary>
    ''' CreateFarm, LoadFarm and SaveFarmAs store the full path of the working file here. An
    ''' empty string means no farm is open, and SaveFarmAs and SaveCopyOfFarmTo test
    ''' for that before doing anything.
    ''' </summary>
    Public currentFarm As String '---current farm file including farm name and time-date stamp which was loaded
    ''' <summary>
    ''' Written by CreateFarm and SaveFarmAs, and by LoadFarm through OpCenter.curFarmName, since
    ''' LoadFarm hides it with a local of the same name.
    ''' </summary>
    Public curFarmName As String 'Active Farm name (w/o Date-Time stamp)
    Public curFarm As String '---current farm name which is loaded
    Public curLocation As String '---current location name which is selected
    Public curCattle As String '---current cattle name which is selected
    Public curFeed As String '---current feed name which is selected
    Public curRecipe As String '---current recipe name which is selected

#End Region

    ''' <summary>
    ''' Closes every MDI child first so no form keeps showing the previous farm. Then it loops until
    ''' the user gives a name whose stamp-free form is not yet in use, builds the farm and shows the
    ''' farm form. If GetGoodFarmName returns an empty name, the method leaves without creating
    ''' anything, but the children are already closed.
    ''' </summary>
    Public Sub CreateNewFarm()

        Dim OkayToSave As Boolean = True
        Dim FarmSaveName As String
        For Each F As Form In MainForm.MdiChildren

            ' A failing Close is ignored so one form cannot stop the new farm from being created.
            Try
                F.Close()
            Catch ex As Exception
                'carry on...
            End Try

        Next

        Do
            ' Reset at the top of each pass so a clash found for the previous name does not carry
            ' over to the next attempt.
            OkayToSave = True
            FarmSaveName = GetGoodFarmName()
            If FarmSaveName = "" Then Exit Sub
            MainForm.Refresh()

            'Need the FarmSaveName with no TimeStamp.
            Dim cleanFarmName As String = OpCenter.GetCleanFarmName(FarmSaveName)

            'Build an array of all the farm files already saved in the current farms folder
            Dim fils() As String = IO.Directory.GetFiles(CurrentFarmsFolderPath)

            Dim fil As String
            Dim bfil As String
            Dim existingName As String

            ' A name clashes when a file in the current farms folder reduces to the same clean
            ' name, ignoring leading and trailing spaces. For example, an existing Dairy file
            ' blocks a new 'Dairy' whatever its stamp.
            For Each fil In fils
                'Strip the path off
                existingName = fil
                'strip the time-date stamp
                existingName = GetCleanFarmName(existingName)
                If Trim(existingName) = Trim(cleanFarmName) Then
                    OkayToSave = False
                    Exit For
                End If
            Next

            ' LoadFarm keeps one backup folder per clean farm name under BackupFarmsFolderPath, so
            ' a folder name there also counts as taken even when no working file remains. This
            ' check compares without trimming.
            Dim BckFils() As String = IO.Directory.GetDirectories(BackupFarmsFolderPath)

            'Also Check the BackupFarmsFolderPath folder for existing Farm Names
            If OkayToSave = True Then

                For Each bfil In BckFils
                    'Strip the path off
                    existingName = GetFolderName(bfil)

                    If existingName = cleanFarmName Then
                        OkayToSave = False
                        Exit For
                    End If
                Next

            End If

            ' On a clash the prompt is shown and the Do loop asks again, with GetGoodFarmName
            ' offering its default name afresh.
            If Not OkayToSave Then

                Dim prompt As String = "'" & cleanFarmName & "' matches an existing Farm name." & vbCrLf & "Please select another name."
                MsgBox(prompt, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Farm Name In Use")

            End If

        Loop Until OkayToSave

        MainForm.StartProgress("Creating Farm")
        MainForm.IncrementProgress(5)

        ' A CreateFarm error is rethrown with the farm message and nothing below runs, so the
        ' progress bar stays open and the menus are unchanged.
        Try
            CreateFarm(FarmSaveName)
        Catch ex As Exception
            Throw New ApplicationException(ErrMsg(ex, "Error trying to create the farm."))
        End Try

        curLocation = ""
        curCattle = ""
        curRecipe = ""

        ' CattleOpts is replaced with an empty list here and again inside CreateFarm.
        CattleOpts = New ArrayList

        MainForm.IncrementProgress(5)

        SetMenusToFarm()

        ' CreateFarm already shows a new frmFarm, so this normally finds a child open and skips
        ' ShowFarmForm.
        If MainForm.MdiChildren.Length = 0 Then ShowFarmForm()

        MainForm.EndProgress("")

    End Sub

    ''' <summary>
    ''' Prompts with an InputBox until the text passes checkAlphaNumeric or the user cancels. Each
    ''' retry offers the rejected text as the default, so the user can edit it instead of retyping.
    ''' Returns an empty string for a cancel or an empty entry, which CreateNewFarm treats as giving
    ''' up.
    ''' </summary>
    Public Function GetGoodFarmName() As String

        Dim OkName As Boolean

        Dim FarmSaveName As String = "Default Farm"

        OkName = False
        Do While Not OkName

            FarmSaveName = InputBox("Enter the name of this new farm:", "Enter New Farm Name", FarmSaveName)

            OkName = True

            ' InputBox returns an empty string when its Cancel button is pressed, so an empty
            ' entry and a cancel both end here.
            If FarmSaveName = "" Then Return FarmSaveName
            ' Typing exactly CANCEL, in capitals, is also treated as a cancel.
            If FarmSaveName = "CANCEL" Then Return ""
            OkName = CNCPS_Main.checkAlphaNumeric(FarmSaveName, True)

            If Not OkName Then

                Dim userMsg As String = "Farm Names must begin with a letter and can only contain letters, numbers and the underscore ('_') character."
                MsgBox(userMsg, vbOKOnly + vbInformation, "Invalid Farm Name")

            End If

        Loop

        Return FarmSaveName

    End Function

    ''' <summary>
    ''' Builds the farm database file, opens the shared Sim_CN connection on it, writes the Farm
    ''' record, resets the selections, adds 'Location 1' and refreshes the main window. The file
    ''' must exist before the connection is made, and the connection is opened before the Farm
    ''' record and the default location are written. A failing step is rethrown as an
    ''' ApplicationException with its own message, and the later steps are not done.
    ''' </summary>
    Public Sub CreateFarm(ByVal FarmName As String)

        ' The incoming name is reduced to its clean form first, so the stamp added below is the
        ' only one.
        FarmName = OpCenter.GetCleanFarmName(FarmName)
        MainForm.IncrementProgress(5)

        Dim sFarmDBName As String = OpCenter.AddTimeDateStampToFarmName(FarmName, True)
        ' This path is joined with a forward slash, while LoadFarm and SaveFarmAs join with a
        ' backslash. The equality checks in LoadFarm treat both separators alike.
        Dim sDestinationFarmFilePath As String = CNCPS_Main.CurrentFarmsFolderPath & "/" & sFarmDBName

        MainForm.IncrementProgress(5)

        Try
            Create_Farm_DB(sDestinationFarmFilePath, False)
        Catch ex As Exception
            Throw New ApplicationException(ErrMsg(ex, "Error creating the Farm DB."))
        End Try

        MainForm.IncrementProgress(25)


        If sDestinationFarmFilePath <> "" Then

            Try
                ' DB_Provider supplies the provider part and FarmFilePwd the database password.
                ' CompactAccessDB in LoadFarm rejects a file that does not open with this
                ' password.
                Sim_CN = New OleDbConnection(DB_Provider & "Data Source=" & sDestinationFarmFilePath & ";Jet OLEDB:Database Password=" & CNCPS_Main.FarmFilePwd)
            Catch ex As Exception
                Throw New ApplicationException(ErrMsg(ex, "Error trying to set up the connection to the new database file."))
            End Try

        End If

        MainForm.IncrementProgress(5)

        ' Opened only when closed; the OleDbConnection just built starts closed, and opening an
        ' already open connection would throw.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        MainForm.IncrementProgress(5)

        Try
            Farm = New clsFarm(FarmName)
        Catch ex As Exception
            Throw New ApplicationException(ErrMsg(ex, "Error creating Farm object."))
        End Try

        MainForm.IncrementProgress(15)

        Try
            FarmDB_Add_Farm(Farm)
        Catch ex As Exception
            Throw New ApplicationException(ErrMsg(ex, "Error adding Farm data to the DB."))
        End Try

        MainForm.IncrementProgress(10)

        ' currentFarm gets the full path of the new file, while curFarmName and curFarm get the
        ' clean name used in the title bar.
        currentFarm = sDestinationFarmFilePath
        curFarmName = FarmName
        curFarm = FarmName
        curLocation = ""
        curCattle = ""
        curFeed = ""
        curRecipe = ""

        Try
            ' CreateLocation needs the Farm object and the open connection from the steps above.
            ' It also sets curLocation to the new location and curCattle from its cattle list,
            ' replacing the blanks just assigned.
            CreateLocation("Location 1")
        Catch ex As Exception
            Throw New ApplicationException(ErrMsg(ex, "Error creating default location."))
        End Try

        MainForm.IncrementProgress(10)

        ' Open forms are rebuilt before the new farm form is added, so they reflect the new Farm.
        ReSetAllOpenForms()
        MainForm.SetStatusBar()

        ' A new frmFarm is created every time, replacing whatever FarmForm referred to.
        FarmForm = New frmFarm
        FarmForm.MdiParent = MainForm
        FarmForm.Show()

        CattleOpts = New ArrayList

        ' The title shows the clean farm name, with a teaching label when TeachingVersion is set.
        If Not TeachingVersion Then
            MainForm.Text = "CNCPS v. 6.5 (" & FarmName & ")"
        Else
            MainForm.Text = "CNCPS v. 6.5 - Teaching Version (" & FarmName & ")"
        End If
        MainForm.Refresh()

        MainForm.IncrementProgress(5)

    End Sub

    ''' <summary>
    ''' Opens a farm file, chosen in a dialog when FarmToLoad is empty, and moves it to a new
    ''' working copy. The file as opened is copied under its old name into a backup folder for that
    ''' farm. A new working copy, stamped with the load time, is written to the current farms
    ''' folder, and the old working file is deleted. Example: opening Dairy stamped A from the
    ''' current folder leaves a copy stamped A in the backup folder Dairy and a working file stamped
    ''' B in the current folder, and loads B. A bad password or a read error clears all state and
    ''' disables the farm menus.
    ''' </summary>
    Public Sub LoadFarm(Optional ByVal FarmToLoad As String = "")

        ' This local hides the module field of the same name, which is why the module value is set
        ' later through OpCenter.curFarmName.
        Dim curFarmName As String = ""
        Dim CurFarm_w_backup As String = ""
        Dim curFarmNameObj As String = ""
        Dim backupCurDestination As String = ""
        Dim cancelPath As String = ""
        Dim fresh As Boolean = False

        'Save the current farm file path, in case of cancel.
        Dim origpath As String = currentFarm

        'Ensure the folder exists.
        IO.Directory.CreateDirectory(CurrentFarmsFolderPath)

        'Reset currentFarm for opening a new datafile.
        currentFarm = ""

        ' currentFarm was blanked just above, so the early exits below restore origpath to keep
        ' the previously open farm current.
        If FarmToLoad = "" Then

            With MainForm.OpenFileDialog
                .Title = "Open Farm"
                .InitialDirectory = CurrentFarmsFolderPath
                .Filter = "CNCPS v. 6.5 Files|*.cncps"
                .FileName = ""

                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

                currentFarm = .FileName

            End With

        Else : currentFarm = FarmToLoad

        End If

        If currentFarm = "" Then

            'Either the user canceled out or didn't select a valid file.
            'Restore currentFarm path.
            currentFarm = origpath
            Exit Sub

        ElseIf Replace(currentFarm, "\", "/") = Replace(origpath, "\", "/") Then

            'The farm was already open.  Don't re-open it or mess with it.
            curFarmName = OpCenter.GetCleanFarmName(currentFarm)
            cancelPath = "'" & curFarmName & "' is already open.  If you wished to load a different farm, please try again."
            MsgBox(cancelPath, vbOKOnly + vbInformation, "Farm Already Open")
            'Restore currentFarm path.
            currentFarm = origpath

            Exit Sub

        End If

        'Start a progress bar
        MainForm.StartProgress("Loading Farm")

        'Close the connection to the current file, if one is open.
        Try
            ' Closed before anything else so no later step runs on the previous farm's connection.
            ' After a failed load Sim_CN is Nothing, and the exception this raises is ignored.
            Sim_CN.Close()
        Catch ex As Exception
            'I don't really care...
        End Try

        MainForm.IncrementProgress(5)

        'Now, create the storage folders and compact the farm.
        'Compact the Farm.
        Try
            ' Compacting also tests the file: a wrong-password error means the file does not use
            ' FarmFilePwd, and the load stops. Any other compaction error is ignored and loading
            ' carries on.
            CompactAccessDB(currentFarm)
        Catch ex As Exception
            If ex.Message = "Not a valid password." Then
                'Doesn't look like a CNCPS File!
                MsgBox("The file you attempted to open is not a valid CNCPS Farm file.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Invalid File Format")
                ' Clears every selection and the connection so nothing points at the rejected
                ' file, then disables the farm menus.
                Farm = Nothing
                currentFarm = ""
                curFarm = ""
                curLocation = ""
                curCattle = ""
                curFeed = ""
                curRecipe = ""
                Sim_CN = Nothing

                ResetMenusToNoFarm()
                MainForm.EndProgress("")
                Exit Sub
            End If
        End Try

        'Get the farm naem without a DateTime Stamp.
        curFarmName = OpCenter.GetCleanFarmName(currentFarm)
        'Store the backup folder path as a variable.
        cancelPath = BackupFarmsFolderPath & "\" & curFarmName
        'NOTE:  We have to create a new farm file in the current farms folder named
        ' curFarmName_w_DateTime.cncps.  The TimeDateStamp is now the date
        ' and time the farm was opened.
        'Now, we need to copy an "original" farm file to the BackupFarmsFolderPath.
        'First we build the paths by obtaining the current folder paths, appending the curFarmName with the
        'new datestamp, and creating them if they do not already exist.
        CurFarm_w_backup = CurrentFarmsFolderPath & "\" & OpCenter.AddTimeDateStampToFarmName(curFarmName, True)
        'Next, get the CurrentFarmName with the DateTime Stamp.
        curFarmNameObj = OpCenter.GetCleanFarmName_w_DateTime(currentFarm)
        'We copy from this stamped file to the backupCurDestination path.
        backupCurDestination = cancelPath & "\" & curFarmNameObj

        'Create the folder before copying the file!
        IO.Directory.CreateDirectory(cancelPath)

        ' The backup folder is named by the clean farm name, so every load of the same farm shares
        ' it. Copies from different loads collect there under their old stamps, and the copy
        ' overwrites a file with the same stamp.
        MainForm.UpdateProgressMsg("Loading Farm - Creating Backup Folder")
        MainForm.IncrementProgress(5)

        'Next, copy the CurrentFarm farm file to the backupCurDestination path.
        If Replace(currentFarm, "\", "/") <> Replace(backupCurDestination, "\", "/") Then
            'This is essentially the "original" farm file.
            IO.File.Copy(currentFarm, backupCurDestination, True)
        Else
            'We are loading a file from the backup folder & do not need to copy anything to it.
            fresh = True
        End If

        MainForm.UpdateProgressMsg("Loading Farm - Saving Backup Farm")

        MainForm.IncrementProgress(5)

        'Save a copy of the current Farm file with the new time-date stamp.
        Try
            ' The new working copy is written even when the file came from the backup folder.
            ' Overwrite is on, and a failed copy is ignored here.
            IO.File.Copy(currentFarm, CurFarm_w_backup, True)
        Catch ex As Exception
            'No biggie if we don't save a backup.
        End Try

        'Remove the old file and compact the new copy, if the file was not opened from the backup folder
        If Not fresh Then

            ' Only for a file from outside the backup folder: the file just opened is removed
            ' unless it is the new working path itself, so the farm keeps one working file in the
            ' current folder.
            If Replace(currentFarm, "\", "/") <> Replace(CurFarm_w_backup, "\", "/") Then
                Try
                    IO.File.Delete(currentFarm)
                Catch ex As Exception
                    'NBD
                End Try
            End If

            MainForm.UpdateProgressMsg("Loading Farm - Compacting Backup Farm File")
            MainForm.IncrementProgress(5)

            Try
                ' Compacts the new working copy. A file opened from the backup folder skips both
                ' the delete and this compaction.
                CompactAccessDB(CurFarm_w_backup)
            Catch ex As Exception
                'NBD
            End Try

        End If

        'Set the currentFarm to the opened farm as a farm_w_backup.
        currentFarm = CurFarm_w_backup
        'Set the farmname to the origial farm name w/o date-time stamp.
        OpCenter.curFarmName = curFarmName

        'Close any currently-opened Forms.
        For Each F As Form In MainForm.MdiChildren

            ' Child forms are closed after the files are moved but before reading, so none shows
            ' the old farm while the new one loads.
            Try
                F.Close()
            Catch ex As Exception
                'carry on...
            End Try

        Next

        MainForm.UpdateProgressMsg("Loading Farm - Beginning Load")
        MainForm.IncrementProgress(5)

        Try
            ' Reads the new working copy. Any failure ends the load with the same reset as an
            ' invalid file.
            Load_Farm_DB(currentFarm)
        Catch ex As Exception
            'Read error.  We need to abort the openFarm operation.
            cancelPath = "Error:  " & ex.Message & vbCrLf & vbCrLf & "Load Aborted.  Please contact technical support."
            MsgBox(cancelPath, vbOKOnly + vbCritical, "Error Loading Farm File")
            Farm = Nothing
            currentFarm = ""
            curFarm = ""
            curLocation = ""
            curCattle = ""
            curFeed = ""
            curRecipe = ""
            Sim_CN = Nothing

            ResetMenusToNoFarm()
            MainForm.EndProgress("")
            Exit Sub
        End Try

        ' Menus are enabled only after the read has succeeded.
        SetMenusToFarm()

        ' Selections start blank for the loaded farm, so the forms rebuilt next see no location or
        ' cattle chosen.
        curLocation = ""
        curCattle = ""
        curFeed = ""
        curRecipe = ""

        ReSetAllOpenForms()

        MainForm.SetStatusBar()
        MainForm.Refresh()

        If Not TeachingVersion Then
            MainForm.Text = "CNCPS v. 6.5 (" & curFarmName & ")"
        Else
            MainForm.Text = "CNCPS v. 6.5 - Teaching Version (" & curFarmName & ")"
        End If

        ' As in CreateFarm, a new frmFarm replaces any previous FarmForm reference.
        FarmForm = New frmFarm
        FarmForm.MdiParent = MainForm
        FarmForm.Show()

        MainForm.EndProgress("")

    End Sub

    ''' <summary>
    ''' Copies the open farm file into the current farms folder under a new validated name with a
    ''' fresh stamp. It then makes that copy the open farm by pointing currentFarm, curFarmName and
    ''' Sim_CN at it, and the previous file stays where it was. Does nothing when no farm is open or
    ''' the dialog is cancelled.
    ''' </summary>
    Public Sub SaveFarmAs()

        Dim FarmSaveName As String = ""
        Dim DefSaveFolder As String
        Dim sFarm_w_DateTimeStamp As String
        Dim sFarm_newPath As String
        Dim fname As String = ""
        Dim FarmSavePath As String = currentFarm
        Dim OkayToSave As Boolean = False

        'Return if no active Farm.
        If FarmSavePath = "" Then Exit Sub

        With MainForm.SaveFileDialog

            .Title = "Save Farm As..."
            .InitialDirectory = CurrentFarmsFolderPath
            ' The dialog starts on the clean name of the open farm. Whatever folder the user
            ' browses to, the copy is written to CurrentFarmsFolderPath.
            .FileName = OpCenter.GetCleanFarmName(currentFarm)
            ' Loops until the chosen name passes checkAlphaNumeric; cancelling the dialog on any
            ' pass leaves with nothing changed.
            Do While Not OkayToSave
                If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                FarmSaveName = OpCenter.GetCleanFarmName(.FileName)
                DefSaveFolder = .FileName.Remove(.FileName.Length - FarmSaveName.Length, FarmSaveName.Length)
                OkayToSave = CNCPS_Main.checkAlphaNumeric(FarmSaveName, True)
                If Not OkayToSave Then
                    fname = "Farm Names must begin with a letter and can only contain letters, numbers and the underscore ('_') character."
                    MsgBox(fname, vbOKOnly + vbInformation, "Invalid Farm Name")
                End If

            Loop

        End With

        If FarmSaveName = "" Then Exit Sub

        MainForm.StartProgress("Saving Farm")

        'Need to make sure the current farms folder exists
        IO.Directory.CreateDirectory(CurrentFarmsFolderPath)
        MainForm.IncrementProgress(10)

        'Build the appropriate name of the file and folder
        sFarm_w_DateTimeStamp = OpCenter.AddTimeDateStampToFarmName(FarmSaveName, True)
        'Build the new file path
        sFarm_newPath = CurrentFarmsFolderPath & "\" & sFarm_w_DateTimeStamp
        ' File.Copy is called without overwrite, so it throws if a file with that stamped name
        ' already exists, before any state has changed.
        MainForm.IncrementProgress(10)

        'Copy the file
        'This will still retain the original file, which is now the backup farm file.
        IO.File.Copy(currentFarm, sFarm_newPath)
        MainForm.IncrementProgress(30)

        'Set the currentFarm path Variable.
        currentFarm = sFarm_newPath
        ' Only curFarmName changes here; curFarm is left untouched.
        curFarmName = FarmSaveName
        MainForm.IncrementProgress(10)
        'Close the current open connection
        Sim_CN.Close()

        'And open a connection to the new farm file
        If FarmSaveName <> "" Then

            ' The connection string names the Jet 4.0 provider directly rather than DB_Provider,
            ' with the same FarmFilePwd password.
            Sim_CN = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & currentFarm & ";Jet OLEDB:Database Password=" & CNCPS_Main.FarmFilePwd)

        End If

        ' Reopened so the shared connection now points at the new file.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        MainForm.SetStatusBar()

        'Set the Title-bar to let the user know WHICH farm is open.
        If Not TeachingVersion Then
            MainForm.Text = "CNCPS v. 6.5 (" & FarmSaveName & ")"
        Else
            MainForm.Text = "CNCPS v. 6.5 - Teaching Version (" & FarmSaveName & ")"
        End If

        MainForm.Refresh()
        MainForm.EndProgress("")

    End Sub

    ''' <summary>
    ''' Like SaveFarmAs, but the open farm is not switched: the file is copied, with a fresh stamp
    ''' on the chosen name, into whichever folder the user picked. The open farm, connection and
    ''' selections stay as they were, and a message shows the full destination path.
    ''' </summary>
    Public Sub SaveCopyOfFarmTo()

        Dim FarmSaveName As String = ""
        Dim DefSaveFolder As String = Nothing
        Dim sFarm_w_DateTimeStamp As String
        Dim sFarm_newPath As String
        Dim fname As String = ""
        Dim FarmSavePath As String = currentFarm
        Dim OkayToSave As Boolean = False

        'Return if no active Farm.
        If FarmSavePath = "" Then Exit Sub

        With MainForm.SaveFileDialog

            .Title = "Save Copy Of Current Farm As..."
            .InitialDirectory = CurrentFarmsFolderPath
            .FileName = OpCenter.GetCleanFarmName(currentFarm)
            Do While Not OkayToSave
                If .ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                FarmSaveName = OpCenter.GetCleanFarmName(.FileName)
                ' DefSaveFolder is the chosen path with the clean name cut from its end, which
                ' assumes the clean name ends that path. For example, if the dialog returns
                ' C:\Data\Beef and the clean name is Beef, 12 − 4 = 8, so Remove(8, 4) leaves
                ' C:\Data\ with its trailing separator.
                DefSaveFolder = .FileName.Remove(.FileName.Length - FarmSaveName.Length, FarmSaveName.Length)
                OkayToSave = CNCPS_Main.checkAlphaNumeric(FarmSaveName, True)
                If Not OkayToSave Then
                    fname = "Farm Names must begin with a letter and can only contain letters, numbers and the underscore ('_') character."
                    MsgBox(fname, vbOKOnly + vbInformation, "Invalid Farm Name")
                End If

            Loop

        End With

        If FarmSaveName = "" Then Exit Sub

        MainForm.StartProgress("Saving Farm")
        MainForm.IncrementProgress(10)

        'Build the appropriate name of the file and folder
        sFarm_w_DateTimeStamp = OpCenter.AddTimeDateStampToFarmName(FarmSaveName, True)
        'Build the new file path
        sFarm_newPath = DefSaveFolder & "\" & sFarm_w_DateTimeStamp
        ' The copy is done without overwrite, so it throws if the destination exists. No state has
        ' changed by then, though the progress bar stays open.
        MainForm.IncrementProgress(10)

        'Copy the file
        'This will still retain the original file, which is now the backup farm file.
        IO.File.Copy(currentFarm, sFarm_newPath)
        MainForm.EndProgress("")

        fname = "The current farm has been copied and saved as:" & vbCrLf & vbCrLf & "      '" & sFarm_newPath & "'"
        MsgBox(fname, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Farm Copy Completed")

    End Sub

    ''' <summary>
    ''' Applies one named farm setting: the Farm object is edited first, then the database, then the
    ''' farm form and recipe form are refreshed. If the Farm edit throws, the database is untouched.
    ''' If the database edit throws, the Farm object already holds the new value. Each rethrown
    ''' ApplicationException carries only the original message.
    ''' </summary>
    Public Sub EditFarm(ByVal Variable As String, ByVal Value As Object)

        ' The two net-price settings are passed through RetrievePerWeight before storing, so the
        ' object, database and form all get the converted value. The match is by substring, so any
        ' variable name containing these phrases is converted.
        If Variable.Contains("Net Animal Value") Then
            Value = RetrievePerWeight(Value)
        ElseIf Variable.Contains("Net Milk Price") Then
            Value = RetrievePerWeight(Value)
        End If

        Try
            Farm.EditFarm(Variable, Value)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Edit_Farm(Variable, Value)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        If FarmForm IsNot Nothing Then FarmForm.EditFarmValue(Variable, Value)
        If RecipesForm IsNot Nothing Then RecipesForm.SetUp("")

    End Sub

    ''' <summary>
    ''' Reuses the existing FarmForm and refreshes it with SetUp, or creates and parents a new one.
    ''' Either way the form is brought to the front.
    ''' </summary>
    Public Sub ShowFarmForm()
        If IsNothing(FarmForm) Then
            FarmForm = New frmFarm
            FarmForm.MdiParent = MainForm
            FarmForm.Show()
        Else
            FarmForm.SetUp()
            FarmForm.Show()
        End If
        FarmForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Disables every menu item and toolbar button that needs a farm. SetMenusToFarm enables
    ''' exactly the same list, so an item added to one must be added to the other. Does nothing
    ''' before MainForm exists.
    ''' </summary>
    Public Sub ResetMenusToNoFarm()

        If Not MainForm Is Nothing Then
            With MainForm
                .tsmImportFeeds.Enabled = False
                .tsmSaveFarmAs.Enabled = False
                .tsmUndo.Enabled = False
                .tsmRedo.Enabled = False
                .tsmViewFarm.Enabled = False
                .tsmViewLocations.Enabled = False
                .tsmViewCattleInputs.Enabled = False
                .tsmViewFeeds.Enabled = False
                .tsmViewTransferFeeds.Enabled = False
                .tsmViewRecipes.Enabled = False
                .tsmViewCompositeFeeds.Enabled = False
                .ReportsMenu.Enabled = False
                .ViewFarmToolStripButton.Enabled = False
                .ViewLocationsToolStripButton.Enabled = False
                .ViewCattleInputsToolStripButton.Enabled = False
                .ViewFeedsToolStripButton.Enabled = False
                .ViewTransferFeedsToolStripButton.Enabled = False
                .ViewCompositeFeedsToolStripButton.Enabled = False
                .ViewRecipesToolStripButton.Enabled = False
            End With
        End If

    End Sub

    ''' <summary>
    ''' Counterpart of ResetMenusToNoFarm, called after a farm is created or loaded successfully.
    ''' </summary>
    Public Sub SetMenusToFarm()

        If Not MainForm Is Nothing Then
            With MainForm
                .tsmImportFeeds.Enabled = True
                .tsmSaveFarmAs.Enabled = True
                .tsmUndo.Enabled = True
                .tsmRedo.Enabled = True
                .tsmViewFarm.Enabled = True
                .tsmViewLocations.Enabled = True
                .tsmViewCattleInputs.Enabled = True
                .tsmViewFeeds.Enabled = True
                .tsmViewTransferFeeds.Enabled = True
                .tsmViewRecipes.Enabled = True
                .tsmViewCompositeFeeds.Enabled = True
                .ReportsMenu.Enabled = True
                .ViewFarmToolStripButton.Enabled = True
                .ViewLocationsToolStripButton.Enabled = True
                .ViewCattleInputsToolStripButton.Enabled = True
                .ViewFeedsToolStripButton.Enabled = True
                .ViewTransferFeedsToolStripButton.Enabled = True
                .ViewCompositeFeedsToolStripButton.Enabled = True
                .ViewRecipesToolStripButton.Enabled = True
            End With
        End If

    End Sub

    ''' <summary>
    ''' Calls SetUp on each listed form that is open so it redraws from the current Farm.
    ''' RecipesForm is not in this list; CreateLocation, RenameLocation and EditFarm refresh it
    ''' themselves.
    ''' </summary>
    Public Sub ReSetAllOpenForms()

        If Not IsNothing(SettingsForm) Then SettingsForm.SetUp()

        If Not IsNothing(FarmForm) Then FarmForm.SetUp()

        If Not IsNothing(LocationsForm) Then LocationsForm.SetUp()

        If Not IsNothing(CattleInputsForm) Then CattleInputsForm.SetUp()

        If Not IsNothing(FeedsForm) Then FeedsForm.SetUp()

        If Not IsNothing(TransferFeedsForm) Then TransferFeedsForm.SetUp()

    End Sub

    ''' <summary>
    ''' Adds a location to Farm and to the database, either empty or copied from existingLocation
    ''' under the new name, then selects it and refreshes the location, cattle and recipe forms. The
    ''' Farm add comes before the database add, so a database failure leaves the location in memory
    ''' only. CreateFarm uses this for 'Location 1'.
    ''' </summary>
    Public Sub CreateLocation(ByVal LocationName As String, _
                              Optional ByVal existingLocation As clsLocation = Nothing)

        MainForm.StartProgress("Creating Location")
        MainForm.IncrementProgress(5)

        'Create a new location in the Farm object
        Dim newLocation As clsLocation

        If Not existingLocation Is Nothing Then
            'Create from copy
            newLocation = New clsLocation(existingLocation, LocationName)
        Else
            newLocation = New clsLocation(LocationName)
        End If
        MainForm.IncrementProgress(10)

        Try
            Farm.AddLocation(newLocation)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(10)

        Try
            FarmDB_Add_Location(newLocation)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(15)

        curLocation = newLocation.Name
        ' curCattle becomes the first cattle group of the new location, which a copied location
        ' may have; an empty or missing list clears it.
        If Not newLocation.CattleNames Is Nothing Then
            If newLocation.CattleNames.Count > 0 Then
                curCattle = newLocation.CattleNames(0)
            Else
                curCattle = ""
            End If
        Else : curCattle = ""
        End If
        MainForm.IncrementProgress(10)

        If Not LocationsForm Is Nothing Then LocationsForm.SetUp()

        If Not CattleInputsForm Is Nothing Then
            ' SetUp rebuilds the cattle spread, so the active sheet index is saved and put back.
            ' For example, a user on sheet 2 stays on sheet 2 after the refresh.
            Dim sheetIndex As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
            CattleInputsForm.SetUp()
            CattleInputsForm.fpCattleInputs.ActiveSheetIndex = sheetIndex
        End If

        If Not RecipesForm Is Nothing Then RecipesForm.SetUp()

        MainForm.EndProgress()

    End Sub

    ''' <summary>
    ''' Renames the location in Farm first, then in the database, then moves each cattle group to
    ''' the new name through EditCattle, selects the location and refreshes the forms. Every
    ''' Farm.Locations lookup below uses the new name, which works only because Farm.RenameLocation
    ''' has already run. Each failure is rethrown with its message only, and earlier steps are not
    ''' undone.
    ''' </summary>
    Public Sub RenameLocation(ByVal curLocationName As String, ByVal newLocationName As String)

        MainForm.StartProgress("Renaming Location")

        Try
            Farm.RenameLocation(curLocationName, newLocationName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(20)

        Try
            FarmDB_Edit_Location(curLocationName, "Location Name", newLocationName)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        MainForm.IncrementProgress(30)

        Dim nloc As String = newLocationName

        If Not IsNothing(Farm.Locations(nloc).CattleNames) Then
            If Farm.Locations(nloc).CattleNames.Count > 0 Then
                Dim CrntCattle As String
                Dim c As Integer
                For c = 0 To Farm.Locations(nloc).CattleNames.Count - 1
                    CrntCattle = Farm.Locations(nloc).CattleNames(c)
                    ' EditCattle gets the old location name, with the new name as the Location
                    ' value. Progress grows by 5 per group, so 4 groups add 20.
                    EditCattle(curLocationName, CrntCattle, "Location", newLocationName)
                    MainForm.IncrementProgress(5)
                Next c
            End If
        End If

        ' As in CreateLocation, the renamed location becomes current and its first cattle group,
        ' if any, becomes curCattle.
        curLocation = newLocationName
        If Not Farm.Locations(curLocation).CattleNames Is Nothing Then
            If Farm.Locations(curLocation).CattleNames.Count > 0 Then
                curCattle = Farm.Locations(curLocation).CattleNames(0)
            Else
                curCattle = ""
            End If
        Else : curCattle = ""
        End If
        MainForm.IncrementProgress(15)

        If Not LocationsForm Is Nothing Then LocationsForm.SetUp()
        ' The active sheet index is kept across SetUp, as in CreateLocation.
        If Not IsNothing(CattleInputsForm) Then
            Dim sheetIndex As Integer = CattleInputsForm.fpCattleInputs.ActiveSheetIndex
            CattleInputsForm.SetUp()
            CattleInputsForm.fpCattleInputs.ActiveSheetIndex = sheetIndex
        End If
        If Not IsNothing(RecipesForm) Then RecipesForm.SetUp()

        MainForm.EndProgress()

    End Sub

End Module
