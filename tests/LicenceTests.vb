Imports System.IO
Imports CNCPSv65

''' <summary>
''' The licence dialog, the licence reset and the About box through the program's own code. Each
''' test starts from a fresh 31-day trial, made the way a first start makes it (no licence data and
''' no backup file); nothing here makes or accepts an activation or reset code. The licence data in
''' the program's settings and its backup file beside the program are put back afterwards.
''' </summary>
Public Class LicenceTests
    Implements IDisposable

#Region " Set-up "

    Private ReadOnly _BackupPath As String = Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "CNCPS.resources")
    Private ReadOnly _OldBackup() As Byte
    Private ReadOnly _OldLicence() As String

    Public Sub New()
        With CNCPSv65.My.MySettings.Default
            _OldLicence = {.Machine_ID, .Expiration_ID, .Last_Opened_ID}
            If File.Exists(_BackupPath) Then _OldBackup = File.ReadAllBytes(_BackupPath) : File.Delete(_BackupPath)
            .Machine_ID = ""
        End With
        ' A first start: no licence data, so a new trial is written.
        Assert.Equal("31", Licensing_Code.Evaluate_License_Data())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        With CNCPSv65.My.MySettings.Default
            .Machine_ID = _OldLicence(0)
            .Expiration_ID = _OldLicence(1)
            .Last_Opened_ID = _OldLicence(2)
            .Save()
        End With
        If File.Exists(_BackupPath) Then File.Delete(_BackupPath)
        If _OldBackup IsNot Nothing Then File.WriteAllBytes(_BackupPath, _OldBackup)
    End Sub

#End Region

#Region " Tests "

    <Fact>
    Public Sub WrongActivationCode_IsRefused_AndTheTrialStays()
        Dim RequestKey As String = Licensing_Code.Create_Authorization_Request_Code()
        Dim DaysLeft As String = Licensing_Code.Evaluate_License_Data()

        Assert.Equal("INVALID MACHINE ID", Licensing_Code.Process_License_Activation_Code("ABCD-EFGH-IJKA-0010"))

        Assert.Equal(RequestKey, Licensing_Code.Create_Authorization_Request_Code())
        Assert.Equal(DaysLeft, Licensing_Code.Evaluate_License_Data())
    End Sub

    <Fact>
    Public Sub UserDetailsTypedIntoTheLicenceDialog_AreReportedOnClose()
        Dim F As New frmLicense("Ann")
        Dim Reported As String = Nothing
        AddHandler F.UserInfoChanged, Sub(sender, e) Reported = F.Name
        F.DaysRemaining = 31
        F.SetUp()
        F.Show()
        F.txtName.Text = "Ann Farmer "
        F.Close()

        Assert.Equal("Ann Farmer", Reported)
    End Sub

    <Fact>
    Public Sub WrongResetCode_IsRefused_AndTheLicenceIsNotReset()
        Dim F As New frmResetLicense
        ' A code typed in plain text does not decrypt to a request code and a date.
        Dim Result As String = F.SpecialOp_Reset_License(Split(EncryptionFunctions.StringDecrypt("2316-12-31-2099", "<RESET_DECRYPTION_KEY>"), "-"))
        Assert.Equal("INVALID", Result)
        Assert.StartsWith("The Reset Code that was entered is invalid.", F.License_Reset_Return_Message(Result))

        ' The shown request code with a date already past is refused too.
        Dim RequestCode As String = F.lblResetRequestCode.Text.Split(" "c).Last()
        Assert.Equal("INVALID DATE", F.SpecialOp_Reset_License({RequestCode, "1", "1", "2000"}))

        Assert.NotEqual("RESET", CNCPSv65.My.MySettings.Default.Machine_ID)
        Assert.True(File.Exists(_BackupPath))
        F.Dispose()
    End Sub

    <Fact>
    Public Sub AboutBox_ShowsTheProgramAndItsVersion()
        Dim F As New frmAboutBox
        F.Show()
        Assert.Equal("About Elrelor Net Carbohydrate Protein System", F.Text)
        Assert.Equal("Version 6.5.0.0", F.lblVersion.Text)
        F.Close()
    End Sub

#End Region

End Class
