<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpUnits = New System.Windows.Forms.GroupBox
        Me.chkMetric = New System.Windows.Forms.CheckBox
        Me.lblEnergyUnits = New System.Windows.Forms.Label
        Me.cboEnergyUnits = New System.Windows.Forms.ComboBox
        Me.lblCurrencyUnits = New System.Windows.Forms.Label
        Me.txtCurrencyUnits = New System.Windows.Forms.TextBox
        Me.grpDecimals = New System.Windows.Forms.GroupBox
        Me.lblForagesDecimalStr = New System.Windows.Forms.Label
        Me.cboForagesDecimalStr = New System.Windows.Forms.ComboBox
        Me.lblConcDecimalStr = New System.Windows.Forms.Label
        Me.cboConcDecimalStr = New System.Windows.Forms.ComboBox
        Me.lblMinVitDecimalStr = New System.Windows.Forms.Label
        Me.cboMinVitDecimalStr = New System.Windows.Forms.ComboBox
        Me.grpUser = New System.Windows.Forms.GroupBox
        Me.lblUserID = New System.Windows.Forms.Label
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.grpDisplay = New System.Windows.Forms.GroupBox
        Me.chkShow_SBW_Variables = New System.Windows.Forms.CheckBox
        Me.chkShow_FBW_Variables = New System.Windows.Forms.CheckBox
        Me.chkShow_Recipes_Amt_DM = New System.Windows.Forms.CheckBox
        Me.chkShow_Recipes_Amt_AF = New System.Windows.Forms.CheckBox
        Me.chkShowToolbar = New System.Windows.Forms.CheckBox
        Me.chkShowStatusBar = New System.Windows.Forms.CheckBox
        Me.btnProgramFont = New System.Windows.Forms.Button
        Me.lblProgramFont = New System.Windows.Forms.Label
        Me.btnOddRowColor = New System.Windows.Forms.Button
        Me.btnEvenRowColor = New System.Windows.Forms.Button
        Me.grpReports = New System.Windows.Forms.GroupBox
        Me.lblDefaultZoom = New System.Windows.Forms.Label
        Me.nudDefaultZoom = New System.Windows.Forms.NumericUpDown
        Me.lblReportHeader = New System.Windows.Forms.Label
        Me.txtReportHeader = New System.Windows.Forms.TextBox
        Me.lblReportFooter = New System.Windows.Forms.Label
        Me.txtReportFooter = New System.Windows.Forms.TextBox
        Me.chkUseDisclaimer = New System.Windows.Forms.CheckBox
        Me.txtDisclaimer = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.grpUnits.SuspendLayout()
        Me.grpDecimals.SuspendLayout()
        Me.grpUser.SuspendLayout()
        Me.grpDisplay.SuspendLayout()
        Me.grpReports.SuspendLayout()
        CType(Me.nudDefaultZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpUnits
        '
        Me.grpUnits.Controls.Add(Me.chkMetric)
        Me.grpUnits.Controls.Add(Me.lblEnergyUnits)
        Me.grpUnits.Controls.Add(Me.cboEnergyUnits)
        Me.grpUnits.Controls.Add(Me.lblCurrencyUnits)
        Me.grpUnits.Controls.Add(Me.txtCurrencyUnits)
        Me.grpUnits.Location = New System.Drawing.Point(12, 12)
        Me.grpUnits.Name = "grpUnits"
        Me.grpUnits.Size = New System.Drawing.Size(260, 110)
        Me.grpUnits.TabIndex = 0
        Me.grpUnits.Text = "Units"
        '
        'chkMetric
        '
        Me.chkMetric.Location = New System.Drawing.Point(15, 22)
        Me.chkMetric.Name = "chkMetric"
        Me.chkMetric.Size = New System.Drawing.Size(220, 20)
        Me.chkMetric.TabIndex = 1
        Me.chkMetric.Text = "Metric units"
        '
        'lblEnergyUnits
        '
        Me.lblEnergyUnits.Location = New System.Drawing.Point(15, 52)
        Me.lblEnergyUnits.Name = "lblEnergyUnits"
        Me.lblEnergyUnits.Size = New System.Drawing.Size(110, 20)
        Me.lblEnergyUnits.TabIndex = 2
        Me.lblEnergyUnits.Text = "Energy units:"
        '
        'cboEnergyUnits
        '
        Me.cboEnergyUnits.Location = New System.Drawing.Point(130, 49)
        Me.cboEnergyUnits.Name = "cboEnergyUnits"
        Me.cboEnergyUnits.Size = New System.Drawing.Size(110, 21)
        Me.cboEnergyUnits.TabIndex = 3
        Me.cboEnergyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnergyUnits.Items.AddRange(New Object() {"Mcal", "MJ"})
        '
        'lblCurrencyUnits
        '
        Me.lblCurrencyUnits.Location = New System.Drawing.Point(15, 82)
        Me.lblCurrencyUnits.Name = "lblCurrencyUnits"
        Me.lblCurrencyUnits.Size = New System.Drawing.Size(110, 20)
        Me.lblCurrencyUnits.TabIndex = 4
        Me.lblCurrencyUnits.Text = "Currency symbol:"
        '
        'txtCurrencyUnits
        '
        Me.txtCurrencyUnits.Location = New System.Drawing.Point(130, 79)
        Me.txtCurrencyUnits.Name = "txtCurrencyUnits"
        Me.txtCurrencyUnits.Size = New System.Drawing.Size(110, 20)
        Me.txtCurrencyUnits.TabIndex = 5
        '
        'grpDecimals
        '
        Me.grpDecimals.Controls.Add(Me.lblForagesDecimalStr)
        Me.grpDecimals.Controls.Add(Me.cboForagesDecimalStr)
        Me.grpDecimals.Controls.Add(Me.lblConcDecimalStr)
        Me.grpDecimals.Controls.Add(Me.cboConcDecimalStr)
        Me.grpDecimals.Controls.Add(Me.lblMinVitDecimalStr)
        Me.grpDecimals.Controls.Add(Me.cboMinVitDecimalStr)
        Me.grpDecimals.Location = New System.Drawing.Point(12, 130)
        Me.grpDecimals.Name = "grpDecimals"
        Me.grpDecimals.Size = New System.Drawing.Size(260, 110)
        Me.grpDecimals.TabIndex = 6
        Me.grpDecimals.Text = "Decimal Places"
        '
        'lblForagesDecimalStr
        '
        Me.lblForagesDecimalStr.Location = New System.Drawing.Point(15, 25)
        Me.lblForagesDecimalStr.Name = "lblForagesDecimalStr"
        Me.lblForagesDecimalStr.Size = New System.Drawing.Size(110, 20)
        Me.lblForagesDecimalStr.TabIndex = 7
        Me.lblForagesDecimalStr.Text = "Forages:"
        '
        'cboForagesDecimalStr
        '
        Me.cboForagesDecimalStr.Location = New System.Drawing.Point(130, 22)
        Me.cboForagesDecimalStr.Name = "cboForagesDecimalStr"
        Me.cboForagesDecimalStr.Size = New System.Drawing.Size(110, 21)
        Me.cboForagesDecimalStr.TabIndex = 8
        Me.cboForagesDecimalStr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboForagesDecimalStr.Items.AddRange(New Object() {"0", "0.0", "0.00", "0.000", "0.0000"})
        '
        'lblConcDecimalStr
        '
        Me.lblConcDecimalStr.Location = New System.Drawing.Point(15, 52)
        Me.lblConcDecimalStr.Name = "lblConcDecimalStr"
        Me.lblConcDecimalStr.Size = New System.Drawing.Size(110, 20)
        Me.lblConcDecimalStr.TabIndex = 9
        Me.lblConcDecimalStr.Text = "Concentrates:"
        '
        'cboConcDecimalStr
        '
        Me.cboConcDecimalStr.Location = New System.Drawing.Point(130, 49)
        Me.cboConcDecimalStr.Name = "cboConcDecimalStr"
        Me.cboConcDecimalStr.Size = New System.Drawing.Size(110, 21)
        Me.cboConcDecimalStr.TabIndex = 10
        Me.cboConcDecimalStr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConcDecimalStr.Items.AddRange(New Object() {"0", "0.0", "0.00", "0.000", "0.0000"})
        '
        'lblMinVitDecimalStr
        '
        Me.lblMinVitDecimalStr.Location = New System.Drawing.Point(15, 79)
        Me.lblMinVitDecimalStr.Name = "lblMinVitDecimalStr"
        Me.lblMinVitDecimalStr.Size = New System.Drawing.Size(110, 20)
        Me.lblMinVitDecimalStr.TabIndex = 11
        Me.lblMinVitDecimalStr.Text = "Minerals/Vitamins:"
        '
        'cboMinVitDecimalStr
        '
        Me.cboMinVitDecimalStr.Location = New System.Drawing.Point(130, 76)
        Me.cboMinVitDecimalStr.Name = "cboMinVitDecimalStr"
        Me.cboMinVitDecimalStr.Size = New System.Drawing.Size(110, 21)
        Me.cboMinVitDecimalStr.TabIndex = 12
        Me.cboMinVitDecimalStr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMinVitDecimalStr.Items.AddRange(New Object() {"0", "0.0", "0.00", "0.000", "0.0000"})
        '
        'grpUser
        '
        Me.grpUser.Controls.Add(Me.lblUserID)
        Me.grpUser.Controls.Add(Me.txtUserID)
        Me.grpUser.Location = New System.Drawing.Point(12, 248)
        Me.grpUser.Name = "grpUser"
        Me.grpUser.Size = New System.Drawing.Size(260, 55)
        Me.grpUser.TabIndex = 13
        Me.grpUser.Text = "User"
        '
        'lblUserID
        '
        Me.lblUserID.Location = New System.Drawing.Point(15, 24)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(110, 20)
        Me.lblUserID.TabIndex = 14
        Me.lblUserID.Text = "User ID:"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(130, 21)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(110, 20)
        Me.txtUserID.TabIndex = 15
        '
        'grpDisplay
        '
        Me.grpDisplay.Controls.Add(Me.chkShow_SBW_Variables)
        Me.grpDisplay.Controls.Add(Me.chkShow_FBW_Variables)
        Me.grpDisplay.Controls.Add(Me.chkShow_Recipes_Amt_DM)
        Me.grpDisplay.Controls.Add(Me.chkShow_Recipes_Amt_AF)
        Me.grpDisplay.Controls.Add(Me.chkShowToolbar)
        Me.grpDisplay.Controls.Add(Me.chkShowStatusBar)
        Me.grpDisplay.Controls.Add(Me.btnProgramFont)
        Me.grpDisplay.Controls.Add(Me.lblProgramFont)
        Me.grpDisplay.Controls.Add(Me.btnOddRowColor)
        Me.grpDisplay.Controls.Add(Me.btnEvenRowColor)
        Me.grpDisplay.Location = New System.Drawing.Point(284, 12)
        Me.grpDisplay.Name = "grpDisplay"
        Me.grpDisplay.Size = New System.Drawing.Size(264, 291)
        Me.grpDisplay.TabIndex = 16
        Me.grpDisplay.Text = "Display"
        '
        'chkShow_SBW_Variables
        '
        Me.chkShow_SBW_Variables.Location = New System.Drawing.Point(15, 22)
        Me.chkShow_SBW_Variables.Name = "chkShow_SBW_Variables"
        Me.chkShow_SBW_Variables.Size = New System.Drawing.Size(240, 20)
        Me.chkShow_SBW_Variables.TabIndex = 17
        Me.chkShow_SBW_Variables.Text = "Show shrunk body weight variables"
        '
        'chkShow_FBW_Variables
        '
        Me.chkShow_FBW_Variables.Location = New System.Drawing.Point(15, 47)
        Me.chkShow_FBW_Variables.Name = "chkShow_FBW_Variables"
        Me.chkShow_FBW_Variables.Size = New System.Drawing.Size(240, 20)
        Me.chkShow_FBW_Variables.TabIndex = 18
        Me.chkShow_FBW_Variables.Text = "Show full body weight variables"
        '
        'chkShow_Recipes_Amt_DM
        '
        Me.chkShow_Recipes_Amt_DM.Location = New System.Drawing.Point(15, 72)
        Me.chkShow_Recipes_Amt_DM.Name = "chkShow_Recipes_Amt_DM"
        Me.chkShow_Recipes_Amt_DM.Size = New System.Drawing.Size(240, 20)
        Me.chkShow_Recipes_Amt_DM.TabIndex = 19
        Me.chkShow_Recipes_Amt_DM.Text = "Show recipe amounts as dry matter"
        '
        'chkShow_Recipes_Amt_AF
        '
        Me.chkShow_Recipes_Amt_AF.Location = New System.Drawing.Point(15, 97)
        Me.chkShow_Recipes_Amt_AF.Name = "chkShow_Recipes_Amt_AF"
        Me.chkShow_Recipes_Amt_AF.Size = New System.Drawing.Size(240, 20)
        Me.chkShow_Recipes_Amt_AF.TabIndex = 20
        Me.chkShow_Recipes_Amt_AF.Text = "Show recipe amounts as fed"
        '
        'chkShowToolbar
        '
        Me.chkShowToolbar.Location = New System.Drawing.Point(15, 122)
        Me.chkShowToolbar.Name = "chkShowToolbar"
        Me.chkShowToolbar.Size = New System.Drawing.Size(240, 20)
        Me.chkShowToolbar.TabIndex = 21
        Me.chkShowToolbar.Text = "Show toolbar"
        '
        'chkShowStatusBar
        '
        Me.chkShowStatusBar.Location = New System.Drawing.Point(15, 147)
        Me.chkShowStatusBar.Name = "chkShowStatusBar"
        Me.chkShowStatusBar.Size = New System.Drawing.Size(240, 20)
        Me.chkShowStatusBar.TabIndex = 22
        Me.chkShowStatusBar.Text = "Show status bar"
        '
        'btnProgramFont
        '
        Me.btnProgramFont.Location = New System.Drawing.Point(15, 178)
        Me.btnProgramFont.Name = "btnProgramFont"
        Me.btnProgramFont.Size = New System.Drawing.Size(100, 25)
        Me.btnProgramFont.TabIndex = 23
        Me.btnProgramFont.Text = "Font..."
        Me.btnProgramFont.UseVisualStyleBackColor = False
        '
        'lblProgramFont
        '
        Me.lblProgramFont.Location = New System.Drawing.Point(122, 183)
        Me.lblProgramFont.Name = "lblProgramFont"
        Me.lblProgramFont.Size = New System.Drawing.Size(135, 20)
        Me.lblProgramFont.TabIndex = 24
        Me.lblProgramFont.Text = ""
        '
        'btnOddRowColor
        '
        Me.btnOddRowColor.Location = New System.Drawing.Point(15, 215)
        Me.btnOddRowColor.Name = "btnOddRowColor"
        Me.btnOddRowColor.Size = New System.Drawing.Size(115, 25)
        Me.btnOddRowColor.TabIndex = 25
        Me.btnOddRowColor.Text = "Odd Row Colour..."
        Me.btnOddRowColor.UseVisualStyleBackColor = False
        '
        'btnEvenRowColor
        '
        Me.btnEvenRowColor.Location = New System.Drawing.Point(138, 215)
        Me.btnEvenRowColor.Name = "btnEvenRowColor"
        Me.btnEvenRowColor.Size = New System.Drawing.Size(115, 25)
        Me.btnEvenRowColor.TabIndex = 26
        Me.btnEvenRowColor.Text = "Even Row Colour..."
        Me.btnEvenRowColor.UseVisualStyleBackColor = False
        '
        'grpReports
        '
        Me.grpReports.Controls.Add(Me.lblDefaultZoom)
        Me.grpReports.Controls.Add(Me.nudDefaultZoom)
        Me.grpReports.Controls.Add(Me.lblReportHeader)
        Me.grpReports.Controls.Add(Me.txtReportHeader)
        Me.grpReports.Controls.Add(Me.lblReportFooter)
        Me.grpReports.Controls.Add(Me.txtReportFooter)
        Me.grpReports.Controls.Add(Me.chkUseDisclaimer)
        Me.grpReports.Controls.Add(Me.txtDisclaimer)
        Me.grpReports.Location = New System.Drawing.Point(12, 310)
        Me.grpReports.Name = "grpReports"
        Me.grpReports.Size = New System.Drawing.Size(536, 155)
        Me.grpReports.TabIndex = 27
        Me.grpReports.Text = "Reports"
        '
        'lblDefaultZoom
        '
        Me.lblDefaultZoom.Location = New System.Drawing.Point(15, 24)
        Me.lblDefaultZoom.Name = "lblDefaultZoom"
        Me.lblDefaultZoom.Size = New System.Drawing.Size(110, 20)
        Me.lblDefaultZoom.TabIndex = 28
        Me.lblDefaultZoom.Text = "Default zoom (%):"
        '
        'nudDefaultZoom
        '
        Me.nudDefaultZoom.Location = New System.Drawing.Point(130, 21)
        Me.nudDefaultZoom.Name = "nudDefaultZoom"
        Me.nudDefaultZoom.Size = New System.Drawing.Size(70, 20)
        Me.nudDefaultZoom.TabIndex = 29
        Me.nudDefaultZoom.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDefaultZoom.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.nudDefaultZoom.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDefaultZoom.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lblReportHeader
        '
        Me.lblReportHeader.Location = New System.Drawing.Point(15, 52)
        Me.lblReportHeader.Name = "lblReportHeader"
        Me.lblReportHeader.Size = New System.Drawing.Size(110, 20)
        Me.lblReportHeader.TabIndex = 30
        Me.lblReportHeader.Text = "Report header:"
        '
        'txtReportHeader
        '
        Me.txtReportHeader.Location = New System.Drawing.Point(130, 49)
        Me.txtReportHeader.Name = "txtReportHeader"
        Me.txtReportHeader.Size = New System.Drawing.Size(390, 20)
        Me.txtReportHeader.TabIndex = 31
        '
        'lblReportFooter
        '
        Me.lblReportFooter.Location = New System.Drawing.Point(15, 79)
        Me.lblReportFooter.Name = "lblReportFooter"
        Me.lblReportFooter.Size = New System.Drawing.Size(110, 20)
        Me.lblReportFooter.TabIndex = 32
        Me.lblReportFooter.Text = "Report footer:"
        '
        'txtReportFooter
        '
        Me.txtReportFooter.Location = New System.Drawing.Point(130, 76)
        Me.txtReportFooter.Name = "txtReportFooter"
        Me.txtReportFooter.Size = New System.Drawing.Size(390, 20)
        Me.txtReportFooter.TabIndex = 33
        '
        'chkUseDisclaimer
        '
        Me.chkUseDisclaimer.Location = New System.Drawing.Point(15, 104)
        Me.chkUseDisclaimer.Name = "chkUseDisclaimer"
        Me.chkUseDisclaimer.Size = New System.Drawing.Size(110, 20)
        Me.chkUseDisclaimer.TabIndex = 34
        Me.chkUseDisclaimer.Text = "Disclaimer:"
        '
        'txtDisclaimer
        '
        Me.txtDisclaimer.Location = New System.Drawing.Point(130, 103)
        Me.txtDisclaimer.Name = "txtDisclaimer"
        Me.txtDisclaimer.Size = New System.Drawing.Size(390, 44)
        Me.txtDisclaimer.TabIndex = 35
        Me.txtDisclaimer.Multiline = True
        Me.txtDisclaimer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(473, 473)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 36
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 510)
        Me.Controls.Add(Me.grpUnits)
        Me.Controls.Add(Me.grpDecimals)
        Me.Controls.Add(Me.grpUser)
        Me.Controls.Add(Me.grpDisplay)
        Me.Controls.Add(Me.grpReports)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSettings"
        Me.ShowIcon = False
        Me.Text = "Settings"
        Me.grpUnits.ResumeLayout(False)
        Me.grpUnits.PerformLayout()
        Me.grpDecimals.ResumeLayout(False)
        Me.grpDecimals.PerformLayout()
        Me.grpUser.ResumeLayout(False)
        Me.grpUser.PerformLayout()
        Me.grpDisplay.ResumeLayout(False)
        Me.grpDisplay.PerformLayout()
        Me.grpReports.ResumeLayout(False)
        Me.grpReports.PerformLayout()
        CType(Me.nudDefaultZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpUnits As System.Windows.Forms.GroupBox
    Friend WithEvents chkMetric As System.Windows.Forms.CheckBox
    Friend WithEvents lblEnergyUnits As System.Windows.Forms.Label
    Friend WithEvents cboEnergyUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblCurrencyUnits As System.Windows.Forms.Label
    Friend WithEvents txtCurrencyUnits As System.Windows.Forms.TextBox
    Friend WithEvents grpDecimals As System.Windows.Forms.GroupBox
    Friend WithEvents lblForagesDecimalStr As System.Windows.Forms.Label
    Friend WithEvents cboForagesDecimalStr As System.Windows.Forms.ComboBox
    Friend WithEvents lblConcDecimalStr As System.Windows.Forms.Label
    Friend WithEvents cboConcDecimalStr As System.Windows.Forms.ComboBox
    Friend WithEvents lblMinVitDecimalStr As System.Windows.Forms.Label
    Friend WithEvents cboMinVitDecimalStr As System.Windows.Forms.ComboBox
    Friend WithEvents grpUser As System.Windows.Forms.GroupBox
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents grpDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents chkShow_SBW_Variables As System.Windows.Forms.CheckBox
    Friend WithEvents chkShow_FBW_Variables As System.Windows.Forms.CheckBox
    Friend WithEvents chkShow_Recipes_Amt_DM As System.Windows.Forms.CheckBox
    Friend WithEvents chkShow_Recipes_Amt_AF As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowToolbar As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowStatusBar As System.Windows.Forms.CheckBox
    Friend WithEvents btnProgramFont As System.Windows.Forms.Button
    Friend WithEvents lblProgramFont As System.Windows.Forms.Label
    Friend WithEvents btnOddRowColor As System.Windows.Forms.Button
    Friend WithEvents btnEvenRowColor As System.Windows.Forms.Button
    Friend WithEvents grpReports As System.Windows.Forms.GroupBox
    Friend WithEvents lblDefaultZoom As System.Windows.Forms.Label
    Friend WithEvents nudDefaultZoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblReportHeader As System.Windows.Forms.Label
    Friend WithEvents txtReportHeader As System.Windows.Forms.TextBox
    Friend WithEvents lblReportFooter As System.Windows.Forms.Label
    Friend WithEvents txtReportFooter As System.Windows.Forms.TextBox
    Friend WithEvents chkUseDisclaimer As System.Windows.Forms.CheckBox
    Friend WithEvents txtDisclaimer As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
