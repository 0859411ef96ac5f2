Imports System.Reflection
Public NotInheritable Class frmAboutBox

    ''' <summary>
    ''' Each licence click in a full build replaces this form, and its UserInfoChanged event writes
    ''' the edited details back into My.Settings.
    ''' </summary>
    Private WithEvents LicForm As frmLicense

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim ApplicationTitle As String
        ' A non-empty assembly title is swapped for a fixed product name; otherwise the assembly
        ' file name without extension is used.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = "Elrelor Net Carbohydrate Protein System"
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", ApplicationTitle)
        ' Initialize the text displayed on the about screen.
        Me.lblVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Me.Close()
    End Sub

    Private Sub lnkIxsaLix_Com_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Using wb As New WebBrowser
            Try
                wb.Navigate("http://www.ration-model.example", True)
            Catch ex As Exception

            End Try
        End Using
    End Sub

#Region "License Details"
    Private Sub btnLicenseDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLicenseDetails.Click
        Dim msg As String
        ' Full builds open the licence form pre-filled with the user and company details saved in
        ' My.Settings.
        If Not CNCPS_Main.TeachingVersion Then
            With My.Settings
                LicForm = New frmLicense(.UserName, .UserAddress, .UserAddress2, .UserCity, .UserState, .UserZip, .UserCountry, .UserEmail, .UserPhone, .CompanyName, .CompanyPhone)
            End With
            LicForm.CheckLicense(True)
        Else
            ' DateDiff counts whole days from now to the expiry date, so an expiry 10 days ahead
            ' gives 10. Any count of 0 or below takes the expired branch.
            CNCPS_Main.NumLicDaysRemainging = CInt(DateDiff(DateInterval.Day, Now, CNCPS_Main.TV_KillDate))
            If CNCPS_Main.NumLicDaysRemainging > 0 Then
                msg = "This Teaching Verison of the CNCPS will expire on:" & ControlChars.CrLf & ControlChars.CrLf & ControlChars.Tab _
                    & CNCPS_Main.TV_KillDate.ToLongDateString & "."
                MsgBox(msg, MsgBoxStyle.Information, "Teaching Version Expiration Notice")
            Else
                ' After the message, End stops the whole program at once, so no further form
                ' closing events run.
                msg = "This Teaching Version of the CNCPS has expired.  Please contact the Animal Science Department at Elrelor University to receive an update."
                MsgBox(msg, MsgBoxStyle.Information, "Teaching Version Expired")
                End
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' A new disclaimer form is made and shown modally on every click.
    ''' </summary>
    Private Sub btnViewDisclaimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewDisclaimer.Click
        Using FDsc As New frmDisclaimer
            FDsc.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Every field is copied back, not only the changed ones. Save then writes them to the user
    ''' settings at once, not only when the program exits.
    ''' </summary>
    Private Sub LicForm_UserInfoChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicForm.UserInfoChanged
        With LicForm
            My.Settings.UserName = .Name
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
        My.Settings.Save()
    End Sub
End Class
