Option Strict On
Option Explicit On

Imports CNCPS_Class_Library

''' <summary>
''' Starts the program and holds the state its forms share. Main runs a fixed sequence: the splash
''' dialog, the settings object and its stored program settings, a one-time settings upgrade, the teaching-licence check, creation
''' of the farm folders, a one-time move of old farm folders from the install folder into Documents,
''' loading or first-time creation of the user settings database, grid number formats, and finally
''' the main MDI window. Any failure before the main window runs shows a report built by ErrMsg and
''' ends the process with End. The public fields are global state that the forms and the conversion
''' module read and write.
''' </summary>
Module CNCPS_Main

#Region "Constants"

    ''' <summary>
    ''' All install-folder paths are fixed when the module initializes, built from the folder that
    ''' holds the executable.
    ''' </summary>
    Public ProgramSettingsFilePathName As String = My.Application.Info.DirectoryPath & "\Program Settings.mdb"
    Public ProgramSettingsTestingFilePathName As String = My.Application.Info.DirectoryPath & "\Program Settings - CU.mdb"

    Public UserSettingsFilePathName As String = My.Application.Info.DirectoryPath & "\User Settings.mdb"

    ''' <summary>
    ''' Farm data lives under the user's Documents rather than the install folder; Main creates
    ''' these folders and moves old farm folders here.
    ''' </summary>
    Public CNCPS_Docs_Folder_Path As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CNCPS"
    Public CurrentFarmsFolderPath As String = CNCPS_Docs_Folder_Path & "\Current Farms"
    Public BackupFarmsFolderPath As String = CNCPS_Docs_Folder_Path & "\Farms Backup"

    Public CNCPSFeedLibPathName As String = My.Application.Info.DirectoryPath & "\CNCPS Feed Library.mdb"
    Public UserFeedLibPathName As String = My.Application.Info.DirectoryPath & "\CNCPS User Feed Library.mdb"


    Public FeedLibrariesPwd As String = "YOUR_FEED_LIBRARIES_PASSWORD"

    Public SettingsDBsPwd As String = "YOUR_SETTINGS_DB_PASSWORD"

    Public AdvInputsPwd As String = "YOUR_ADVANCED_INPUTS_PASSWORD"

    ''' <summary>
    ''' Defines the password used to protect CNCPS farm files
    ''' </summary>
    Public FarmFilePwd As String = "YOUR_FARM_FILE_PASSWORD"

    Public CU_Internal_SettingsDB_Pwd As String = "YOUR_INTERNAL_SETTINGS_DB_PASSWORD"

#End Region
#Region "Global Variables"
    ''' <summary>
    ''' Settings is assigned once in Main and read on every call to the conversion functions, so it
    ''' must exist before any of them runs.
    ''' </summary>
    Public Settings As clsSettings
    Public Farm As clsFarm

    Public CattleOpts As ArrayList

    Public Splash As frmSplashScreen
    Public MainForm As frmMain
    Public SettingsForm As frmSettings
    Public AdvDefaultsForm As frmAdvancedDefaults
    Public FarmForm As frmFarm
    Public LocationsForm As frmLocations
    Public CattleInputsForm As frmCattleInputs

    Public FeedsForm As frmFeeds
    Public TransferFeedsForm As frmTransferFeeds
    Public RecipesForm As frmRecipes

    Public OptimizerForm As frmOptimizer
    Public OptRes As frmOptResults

    Public CompositesForm As frmCompositeFeeds

    Public ReorderFarmFeedsForm As frmReorderFarmFeeds
    Public ReorderRecipeFeedsForm As frmReorderRecipeFeeds

    Public AboutForm As frmAboutBox

    ''' <summary>
    ''' These six shared cell types are created unconfigured here. They get their decimal places and
    ''' separators only in SetUpCellFormatting, which Main calls before building the main window.
    ''' </summary>
    Public Decimal0Cell As New FarPoint.Win.Spread.CellType.NumberCellType
    Public Decimal1Cell As New FarPoint.Win.Spread.CellType.NumberCellType
    Public Decimal2Cell As New FarPoint.Win.Spread.CellType.NumberCellType
    Public Decimal3Cell As New FarPoint.Win.Spread.CellType.NumberCellType
    Public Decimal4Cell As New FarPoint.Win.Spread.CellType.NumberCellType
    Public Decimal5Cell As New FarPoint.Win.Spread.CellType.NumberCellType

    Public TV_StartDate As Date
    Public TV_KillDate As Date

#End Region

#Region "Public Constants"
    Public Const AUTHID_RECOVER_LIC As Integer = 0
    Public Const AUTHID_RESET_EXPIRY_PERIOD As Integer = 1
    Public Const AUTHID_CHANGE_EXPIRY_PERIOD As Integer = 2
    Public Const AUTHID_DECATIVATE_LIC As Integer = 3
    Public Const AUTHID_RELEASE_COPY_PRO As Integer = 4
    Public Const AUTHID_RELEASE_COPY_PRO_AND_CHANGE_EXPIRY_PERIOD As Integer = 6
#End Region

#Region "Public Variables"
    Public authRequestCode As String
#End Region

    Public LicDaysRemaining As Integer = 0
    Public NumLicDaysRemainging As Integer = 0

    Public TeachingVersion As Boolean = False

    ''' <summary>
    ''' The order of steps matters: the settings object must exist before stored settings are loaded
    ''' into it, and cell formats and visual styles are set before the main form is built.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        'Show Splash Screen
        Splash = New frmSplashScreen
        ' ShowDialog blocks, so nothing below runs until the splash screen closes.
        Splash.ShowDialog()

        Dim strMessage As String = ""


        'Create Settings Object
        Try
            ' A failure here ends the program at once through End; every later setup step is
            ' guarded the same way.
            Settings = New clsSettings
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Creating Settings Object"), vbCritical, "Error")
            End
        End Try

        'Load the advanced inputs and breed defaults stored in the program settings database.
        If System.IO.File.Exists(ProgramSettingsFilePathName) Then
            Try
                Call LoadProgramSettings(New OleDb.OleDbConnection(DB_Provider & "Data Source=" & ProgramSettingsFilePathName & ";Jet OLEDB:Database Password=" & SettingsDBsPwd))
                ' A file with no stored breeds keeps the built-in breed table.
                If Settings.BreedDefaults.Count = 0 Then Settings.CreateBreedDefaults()
            Catch ex As Exception
                MsgBox(ErrMsg(ex, "Error Loading Program Settings"), vbCritical, "Error")
                End
            End Try
        End If

        Try
            ' The flag makes Upgrade run once: it is cleared and saved right after, so later
            ' starts skip this block.
            If My.Settings.CallUpgrade = True Then
                My.Settings.Upgrade()
                My.Settings.CallUpgrade = False
                My.Settings.Save()
            End If
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Upgrading In-Program Settings"), vbCritical, "Error")
            End
        End Try

        'Determine if user has a teaching licence
        Call Licensing_Code.Check_For_Teaching_Version()

        'Create the Current Farms Folder if needed.
        System.IO.Directory.CreateDirectory(CurrentFarmsFolderPath)

        'Create the Backup Farms Folder if needed.
        System.IO.Directory.CreateDirectory(BackupFarmsFolderPath)

        Dim strMovedFoldersMessage As String

        ' The relocation is attempted at most once, because the flag is set and saved below
        ' whether or not the moves succeed. It only acts when an old Current Farms folder exists
        ' beside the executable.
        If My.Settings.Feb_2011_Folders_Moved = False Then
            Dim CurrentFarmsFolderMoved As Boolean = False
            Dim BackupFarmsFolderMoved As Boolean = False

            Dim CurrentFarmsFolder As String = My.Application.Info.DirectoryPath & "\Current Farms"
            Dim BackupFarmsFolder As String = My.Application.Info.DirectoryPath & "\Farms Backup"

            If My.Computer.FileSystem.DirectoryExists(CurrentFarmsFolder) = False Then

            Else
                ' Each move has its own Try, so a failed Current Farms move does not prevent the
                ' attempt on Farms Backup.
                Try
                    My.Computer.FileSystem.MoveDirectory(CurrentFarmsFolder, CurrentFarmsFolderPath)
                    CurrentFarmsFolderMoved = True
                Catch e As Exception
                    CurrentFarmsFolderMoved = False
                End Try
                Try
                    My.Computer.FileSystem.MoveDirectory(BackupFarmsFolder, BackupFarmsFolderPath)
                    BackupFarmsFolderMoved = True
                Catch e As Exception
                    BackupFarmsFolderMoved = False
                End Try

                ' NumFolders numbers only the failures in the message; for example, if just the
                ' backup move failed, it is listed as 1).
                If CurrentFarmsFolderMoved = False Or BackupFarmsFolderMoved = False Then
                    Dim NumFolders As Integer = 0
                    strMovedFoldersMessage = "The following folders could not be moved:"
                    If CurrentFarmsFolderMoved = False Then
                        NumFolders += 1
                        strMovedFoldersMessage &= vbCrLf & vbCrLf & NumFolders & ") 'Current Farms':  This folder needs to be moved to the following folder:" & vbCrLf & vbTab & My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CNCPS"
                    End If

                    If BackupFarmsFolderMoved = False Then
                        NumFolders += 1
                        strMovedFoldersMessage &= vbCrLf & vbCrLf & NumFolders & ") 'Farms Backup':  This folder needs to be moved to the following folder:" & vbCrLf & vbTab & My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CNCPS"
                    End If

                    strMovedFoldersMessage &= vbCrLf & vbCrLf & vbCrLf & "Please contact the Animal Science Department at Elrelor University for further assistance."

                    MsgBox(strMovedFoldersMessage, vbInformation, "Could Not Move CNCPS Folders/Files")
                Else
                    strMovedFoldersMessage = "Your 'Current Farms' and 'Farms Backup' folders have been moved to their new location in the following folder:" & vbCrLf & Chr(9) & My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CNCPS"
                    MsgBox(strMovedFoldersMessage, vbInformation, "Farm Folders Moved")
                End If
            End If


            My.Settings.Feb_2011_Folders_Moved = True
            My.Settings.Save()
        End If



        ' A missing database is treated as a first run: the database is created, written from the
        ' current Settings object and hidden. Otherwise the stored values are loaded and then
        ' written straight back.
        If Not System.IO.File.Exists(UserSettingsFilePathName) Then

            Try
                Call Create_User_Settings_DB(UserSettingsFilePathName)
            Catch ex As Exception
                MsgBox(ErrMsg(ex, "Error Creating User Settings Database"), vbCritical, "Error")
                End
            End Try

            Try
                Call Save_User_Settings(UserSettingsFilePathName)
            Catch ex As Exception
                MsgBox(ErrMsg(ex, "Error Saving User Settings Database"), vbCritical, "Error")
                End
            End Try

            Try
                System.IO.File.SetAttributes(UserSettingsFilePathName, System.IO.FileAttributes.Hidden)
            Catch ex As Exception
                MsgBox(ErrMsg(ex, "Error Making User Settings Database Hidden"), vbCritical, "Error")
                End
            End Try

        Else
            'Load the app settings stored in the settings database.
            Try
                Call LoadUserSettings(UserSettingsFilePathName)
            Catch ex As Exception
                MsgBox(ErrMsg(ex, "Error Loading User Settings"), vbCritical, "Error")
                End
            End Try

            Try
                Call Save_User_Settings(UserSettingsFilePathName)
            Catch ex As Exception
                MsgBox(ErrMsg(ex, "Error Saving User Settings Database"), vbCritical, "Error")
                End
            End Try

        End If


        Try
            Call SetUpCellFormatting()
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Setting Up Cell Formatting"), vbCritical, "Error")
            End
        End Try


        Try
            ' Visual styles are enabled before MainForm is constructed, because they apply only to
            ' controls created afterwards.
            Application.EnableVisualStyles()
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Enabling Application Visual Styles"), vbCritical, "Error")
            End
        End Try

        Try
            MainForm = New frmMain
            ' The main form is made an MDI container so that other forms can be hosted inside it.
            MainForm.IsMdiContainer = True
            MainForm.StartPosition = FormStartPosition.CenterScreen
            MainForm.WindowState = FormWindowState.Maximized
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Creating Main Form"), vbCritical, "Error")
            End
        End Try

        Try
            ' No farm is open yet, so the menus are put in the no-farm state before the form is
            ' shown.
            Call ResetMenusToNoFarm()
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Resetting Menus to 'No Farm'"), vbCritical, "Error")
            End
        End Try

        Try
            MainForm.SetStatusBar()
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Setting Status Bar"), vbCritical, "Error")
            End
        End Try

        Try
            ' Application.Run blocks until the main form closes. An exception escaping the message
            ' loop is shown once, and the program then ends.
            Application.Run(MainForm)
        Catch ex As Exception
            strMessage = "The program raised the following exception:" & vbCrLf & vbCrLf _
                            & ex.Message & "." & vbCrLf & vbCrLf _
                            & "If you are unable to continue, please contact the Department of Animal Sciences at Elrelor University."
            MsgBox(strMessage, vbCritical, "Program Exception")
        Finally
            ' The Finally clause runs both on normal exit and after an exception. It deletes the
            ' ldb lock files that Access databases leave behind in both farm folders.
            Call DeleteFilesByExtension(CurrentFarmsFolderPath, "ldb")
            Call DeleteFilesByExtension(BackupFarmsFolderPath, "ldb")
        End Try

    End Sub

#Region "Functions"

    ''' <summary>
    ''' Builds a multi-line report of the exception's source, method, message, description and stack
    ''' trace. It then appends inner exceptions recursively, each with the default description None,
    ''' until InnerException is Nothing.
    ''' </summary>
    Public Function ErrMsg(ByVal ex As Exception, Optional ByVal Description As String = "None") As String

        Dim msg As String = ""

        msg &= "Exception Site" & ex.Source & "." & ex.TargetSite.Name & vbCrLf
        msg &= "Message" & ex.Message & vbCrLf
        msg &= "Additional Description" & Description & vbCrLf
        msg &= "Stack Trace" & ex.StackTrace

        If Not ex.InnerException Is Nothing Then
            msg &= vbCrLf & vbCrLf & "Inner Exception" & vbCrLf & vbCrLf & ErrMsg(ex.InnerException)
        End If

        Return msg

    End Function

    ''' <summary>
    ''' Accepts only letters A-Z and a-z, digits, underscores and spaces, and returns False
    ''' immediately at the first other character. When FirstCharMustBeLetter is True the first
    ''' character must also be a letter, so 'Farm 1' passes and '1 Farm' fails. An empty string
    ''' returns False because Flag is never set.
    ''' </summary>
    Public Function checkAlphaNumeric(ByVal inputText As String, Optional ByVal FirstCharMustBeLetter As Boolean = True) As Boolean

        Dim key, nextkey As String
        Dim Flag As Boolean = False
        Dim firstcharIsLetter As Boolean = False

        For liLoop = 1 To inputText.Length
            key = Mid(inputText, liLoop, 1)
            nextkey = Mid(inputText, liLoop + 1, Len(inputText))

            If liLoop = 1 Then
                If key Like "[A-Z]" Or key Like "[a-z]" Then
                    firstcharIsLetter = True
                Else
                    firstcharIsLetter = False
                End If

            End If

            If key Like "[A-Z]" Or key Like "[a-z]" Then
                Flag = True
            ElseIf key Like "#" Then
                Flag = True
            ElseIf key Like "_" Then
                Flag = True
            ElseIf key Like " " Then
                Flag = True
            Else
                Flag = False
                checkAlphaNumeric = Flag
                Exit Function
            End If

        Next

        ' The letter rule is applied only after every character has passed the character test.
        If firstcharIsLetter = False And FirstCharMustBeLetter = True Then
            Return False
        Else
            Return Flag
        End If


    End Function

    ''' <summary>
    ''' Reports whether a composite or any of its direct members is locked. Only one level is
    ''' inspected: a nested composite counts by its own Locked flag, not by its contents, and
    ''' members that are neither feeds nor composites are ignored. Nothing returns False.
    ''' </summary>
    Public Function CompLocked(ByVal Comp As clsComposite) As Boolean

        If Comp Is Nothing Then
            Return False
        End If

        If Comp.Locked = True Then Return True

        If Comp.Feeds.Count > 0 Then
            For fdCt = 0 To Comp.Feeds.Count - 1
                If TypeOf (Comp.Feeds(fdCt)) Is clsFeed Then
                    If DirectCast(Comp.Feeds(fdCt), clsFeed).Locked = True Then Return True
                ElseIf TypeOf (Comp.Feeds(fdCt)) Is clsComposite Then
                    If DirectCast(Comp.Feeds(fdCt), clsComposite).Locked = True Then Return True
                End If
            Next
        Else
            Return False
        End If

        Return False
    End Function

#End Region

End Module
