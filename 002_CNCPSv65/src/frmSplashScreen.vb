Imports System.Windows.Forms

''' <summary>
''' Shows the application version on a borderless splash form that closes on the timer's first tick,
''' on a mouse click, or after the licence-reset dialog opened by pressing R; every close path runs
''' FormClosed, which clears CNCPS_Main.Splash.
''' </summary>
Public NotInheritable Class frmSplashScreen

    Private Sub frmSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
   
        Me.lblVersion.Text = "Version " + My.Application.Info.Version.ToString

    End Sub

    Private Sub frmSplashScreen_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Started here rather than in Load so the 4.5-second interval counts from when the form is
        ' visible.
        Me.Timer.Enabled = True

    End Sub

    Private Sub frmSplashScreen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.R Then

            ' Stopped first so a tick cannot close the splash while the modal dialog is open.
            Timer.Enabled = False

            Dim f As New frmResetLicense

            f.ShowDialog()

            Me.Close()

        End If

    End Sub

   
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick

        Me.Close()

    End Sub

    Private Sub ApplicationTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    Private Sub frmSplashScreen_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed

        CNCPS_Main.Splash = Nothing

    End Sub

    Private Sub frmSplashScreen_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseClick

        Me.Close()

    End Sub

End Class
