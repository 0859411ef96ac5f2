''' <summary>
''' The program settings window (View ▸ Settings), an MDI child of the main window. SetUp copies
''' CNCPS_Main.Settings into the controls; every change a user makes goes through
''' OpCenter.EditSetting, which stores it, saves the user settings and refreshes the open forms.
''' Text boxes hand their value on when they lose focus. The User ID has no EditSetting case, so
''' it is written straight into Settings and saved with the user settings.
''' </summary>
Public Class frmSettings

    ''' <summary>
    ''' True while the designer and SetUp fill the controls, so their change events do not call
    ''' EditSetting (the designer's zoom of 100 would overwrite the stored one).
    ''' </summary>
    Private _SettingUp As Boolean = True

    Public Sub New()
        InitializeComponent()
        SetUp()
    End Sub

#Region "Set Up"
    ''' <summary>
    ''' Re-reads every setting into its control. EditSetting calls it (through ApplyMetricSetting)
    ''' after a unit change, and the pairs of SBW/FBW and DM/AF boxes are re-read after a change,
    ''' because EditSetting keeps at least one of each pair switched on.
    ''' </summary>
    Public Sub SetUp()
        _SettingUp = True
        With CNCPS_Main.Settings
            chkMetric.Checked = .Metric
            cboEnergyUnits.SelectedItem = .EnergyUnits
            txtCurrencyUnits.Text = .CurrencyUnits
            cboForagesDecimalStr.SelectedItem = .ForagesDecimalStr
            cboConcDecimalStr.SelectedItem = .ConcDecimalStr
            cboMinVitDecimalStr.SelectedItem = .MinVitDecimalStr
            txtUserID.Text = .UserID

            chkShow_SBW_Variables.Checked = .Show_SBW_Variables
            chkShow_FBW_Variables.Checked = .Show_FBW_Variables
            chkShow_Recipes_Amt_DM.Checked = .Show_Recipes_Amt_DM
            chkShow_Recipes_Amt_AF.Checked = .Show_Recipes_Amt_AF
            chkShowToolbar.Checked = .ShowToolbar
            chkShowStatusBar.Checked = .ShowStatusbar
            If .ProgramFont IsNot Nothing Then
                lblProgramFont.Text = .ProgramFont.Name & ", " & .ProgramFont.SizeInPoints & " pt"
            End If
            btnOddRowColor.BackColor = .OddRowColor
            btnEvenRowColor.BackColor = .EvenRowColor

            nudDefaultZoom.Value = Math.Min(Math.Max(.DefaultZoom, 10), 400)
            txtReportHeader.Text = .ReportHeader
            txtReportFooter.Text = .ReportFooter
            chkUseDisclaimer.Checked = .UseDisclaimer
            txtDisclaimer.Text = .Disclaimer
        End With
        _SettingUp = False
    End Sub
#End Region

#Region "Units and Decimals"
    Private Sub chkMetric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMetric.CheckedChanged
        If _SettingUp Then Exit Sub
        OpCenter.EditSetting("Metric", chkMetric.Checked)
    End Sub

    Private Sub cboEnergyUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEnergyUnits.SelectedIndexChanged
        If _SettingUp Then Exit Sub
        OpCenter.EditSetting("EnergyUnits", cboEnergyUnits.Text)
    End Sub

    Private Sub txtCurrencyUnits_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrencyUnits.Validated
        If txtCurrencyUnits.Text <> CNCPS_Main.Settings.CurrencyUnits Then
            OpCenter.EditSetting("CurrencyUnits", txtCurrencyUnits.Text)
        End If
    End Sub

    ''' <summary>
    ''' The three decimal boxes are named after their settings, so one handler serves them all.
    ''' </summary>
    Private Sub cboDecimalStr_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboForagesDecimalStr.SelectedIndexChanged, _
                                            cboConcDecimalStr.SelectedIndexChanged, cboMinVitDecimalStr.SelectedIndexChanged
        If _SettingUp Then Exit Sub
        Dim cbo As ComboBox = DirectCast(sender, ComboBox)
        OpCenter.EditSetting(cbo.Name.Substring(3), cbo.Text)
    End Sub

    Private Sub txtUserID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.Validated
        CNCPS_Main.Settings.UserID = txtUserID.Text
        DatabaseOperations.SaveUserSettings(CNCPS_Main.UserSettingsFilePathName)
    End Sub
#End Region

#Region "Display"
    ''' <summary>
    ''' The four boxes are named after their settings. SetUp runs afterwards to show the partner
    ''' box that EditSetting may have switched back on.
    ''' </summary>
    Private Sub chkShowVariables_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShow_SBW_Variables.CheckedChanged, _
                                            chkShow_FBW_Variables.CheckedChanged, chkShow_Recipes_Amt_DM.CheckedChanged, chkShow_Recipes_Amt_AF.CheckedChanged
        If _SettingUp Then Exit Sub
        Dim chk As CheckBox = DirectCast(sender, CheckBox)
        OpCenter.EditSetting(chk.Name.Substring(3), chk.Checked)
        SetUp()
    End Sub

    ''' <summary>
    ''' Shows or hides the main window's toolbar and keeps its View menu check mark in step, as the
    ''' menu item itself does.
    ''' </summary>
    Private Sub chkShowToolbar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowToolbar.CheckedChanged
        If _SettingUp Then Exit Sub
        MainForm.ToolStrip.Visible = chkShowToolbar.Checked
        MainForm.ToolBarToolStripMenuItem.Checked = chkShowToolbar.Checked
        OpCenter.EditSetting("ShowToolbar", chkShowToolbar.Checked)
    End Sub

    Private Sub chkShowStatusBar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowStatusBar.CheckedChanged
        If _SettingUp Then Exit Sub
        MainForm.StatusStrip.Visible = chkShowStatusBar.Checked
        MainForm.StatusBarToolStripMenuItem.Checked = chkShowStatusBar.Checked
        OpCenter.EditSetting("ShowStatusBar", chkShowStatusBar.Checked)
    End Sub

    Private Sub btnProgramFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProgramFont.Click
        Using dlg As New FontDialog
            dlg.Font = CNCPS_Main.Settings.ProgramFont
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                OpCenter.EditSetting("ProgramFont", dlg.Font)
                SetUp()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The two colour buttons show their colour and are named after their settings.
    ''' </summary>
    Private Sub btnRowColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOddRowColor.Click, btnEvenRowColor.Click
        Dim btn As Button = DirectCast(sender, Button)
        Using dlg As New ColorDialog
            dlg.Color = btn.BackColor
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                OpCenter.EditSetting(btn.Name.Substring(3), dlg.Color)
                SetUp()
            End If
        End Using
    End Sub
#End Region

#Region "Reports"
    Private Sub nudDefaultZoom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDefaultZoom.ValueChanged
        If _SettingUp Then Exit Sub
        OpCenter.EditSetting("DefaultZoom", CInt(nudDefaultZoom.Value))
    End Sub

    Private Sub txtReportHeader_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportHeader.Validated
        OpCenter.EditSetting("ReportHeader", txtReportHeader.Text)
    End Sub

    Private Sub txtReportFooter_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportFooter.Validated
        OpCenter.EditSetting("ReportFooter", txtReportFooter.Text)
    End Sub

    Private Sub chkUseDisclaimer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseDisclaimer.CheckedChanged
        If _SettingUp Then Exit Sub
        OpCenter.EditSetting("UseDisclaimer", chkUseDisclaimer.Checked)
    End Sub

    Private Sub txtDisclaimer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisclaimer.Validated
        OpCenter.EditSetting("Disclaimer", txtDisclaimer.Text)
    End Sub
#End Region

#Region "Close"
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSettings_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the shared reference, so View ▸ Settings builds a new window next time.
        SettingsForm = Nothing
    End Sub
#End Region

End Class
