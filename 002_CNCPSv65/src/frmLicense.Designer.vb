<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicense
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlpPanel = New System.Windows.Forms.TableLayoutPanel
        Me.btnCopyLicenseInfo = New System.Windows.Forms.Button
        Me.lblTimeRemaining = New System.Windows.Forms.Label
        Me.lblExpirationDate = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblAddress2 = New System.Windows.Forms.Label
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblZip = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtAddress2 = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblPhone = New System.Windows.Forms.Label
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.lblCompanyPhone = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.txtCompanyPhone = New System.Windows.Forms.TextBox
        Me.lblLicenseKey = New System.Windows.Forms.Label
        Me.lblActivationCode = New System.Windows.Forms.Label
        Me.txtLicenseKey = New System.Windows.Forms.TextBox
        Me.txtActivationCode = New System.Windows.Forms.TextBox
        Me.btnPasteActivationCode = New System.Windows.Forms.Button
        Me.btnProcessActivationCode = New System.Windows.Forms.Button
        Me.btnContinue = New System.Windows.Forms.Button
        Me.btnCopyLicenseKey = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.openLicenseFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.tlpPanel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpPanel
        '
        Me.tlpPanel.BackColor = System.Drawing.Color.Transparent
        Me.tlpPanel.ColumnCount = 6
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpPanel.Controls.Add(Me.btnCopyLicenseInfo, 1, 12)
        Me.tlpPanel.Controls.Add(Me.lblTimeRemaining, 3, 0)
        Me.tlpPanel.Controls.Add(Me.lblExpirationDate, 0, 0)
        Me.tlpPanel.Controls.Add(Me.lblName, 0, 2)
        Me.tlpPanel.Controls.Add(Me.lblAddress, 0, 3)
        Me.tlpPanel.Controls.Add(Me.lblAddress2, 0, 4)
        Me.tlpPanel.Controls.Add(Me.lblCity, 0, 5)
        Me.tlpPanel.Controls.Add(Me.lblZip, 0, 7)
        Me.tlpPanel.Controls.Add(Me.lblState, 0, 6)
        Me.tlpPanel.Controls.Add(Me.txtName, 1, 2)
        Me.tlpPanel.Controls.Add(Me.txtAddress, 1, 3)
        Me.tlpPanel.Controls.Add(Me.txtAddress2, 1, 4)
        Me.tlpPanel.Controls.Add(Me.txtCity, 1, 5)
        Me.tlpPanel.Controls.Add(Me.txtState, 1, 6)
        Me.tlpPanel.Controls.Add(Me.txtZip, 1, 7)
        Me.tlpPanel.Controls.Add(Me.lblCountry, 3, 2)
        Me.tlpPanel.Controls.Add(Me.lblEmail, 3, 3)
        Me.tlpPanel.Controls.Add(Me.lblPhone, 3, 4)
        Me.tlpPanel.Controls.Add(Me.lblCompanyName, 3, 5)
        Me.tlpPanel.Controls.Add(Me.lblCompanyPhone, 3, 6)
        Me.tlpPanel.Controls.Add(Me.txtCountry, 4, 2)
        Me.tlpPanel.Controls.Add(Me.txtEmail, 4, 3)
        Me.tlpPanel.Controls.Add(Me.txtPhone, 4, 4)
        Me.tlpPanel.Controls.Add(Me.txtCompanyName, 4, 5)
        Me.tlpPanel.Controls.Add(Me.txtCompanyPhone, 4, 6)
        Me.tlpPanel.Controls.Add(Me.lblLicenseKey, 0, 9)
        Me.tlpPanel.Controls.Add(Me.lblActivationCode, 3, 9)
        Me.tlpPanel.Controls.Add(Me.txtLicenseKey, 0, 10)
        Me.tlpPanel.Controls.Add(Me.txtActivationCode, 3, 10)
        Me.tlpPanel.Controls.Add(Me.btnPasteActivationCode, 3, 12)
        Me.tlpPanel.Controls.Add(Me.btnProcessActivationCode, 3, 13)
        Me.tlpPanel.Controls.Add(Me.btnContinue, 1, 15)
        Me.tlpPanel.Controls.Add(Me.btnCopyLicenseKey, 0, 12)
        Me.tlpPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPanel.Location = New System.Drawing.Point(11, 10)
        Me.tlpPanel.Margin = New System.Windows.Forms.Padding(5, 2, 3, 2)
        Me.tlpPanel.Name = "tlpPanel"
        Me.tlpPanel.RowCount = 16
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPanel.Size = New System.Drawing.Size(1015, 538)
        Me.tlpPanel.TabIndex = 0
        '
        'btnCopyLicenseInfo
        '
        Me.btnCopyLicenseInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCopyLicenseInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyLicenseInfo.Location = New System.Drawing.Point(211, 385)
        Me.btnCopyLicenseInfo.Margin = New System.Windows.Forms.Padding(11, 5, 11, 5)
        Me.btnCopyLicenseInfo.Name = "btnCopyLicenseInfo"
        Me.btnCopyLicenseInfo.Size = New System.Drawing.Size(278, 36)
        Me.btnCopyLicenseInfo.TabIndex = 11
        Me.btnCopyLicenseInfo.Text = "Copy All License Information"
        Me.btnCopyLicenseInfo.UseVisualStyleBackColor = True
        '
        'lblTimeRemaining
        '
        Me.lblTimeRemaining.AutoSize = True
        Me.tlpPanel.SetColumnSpan(Me.lblTimeRemaining, 3)
        Me.lblTimeRemaining.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTimeRemaining.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeRemaining.Location = New System.Drawing.Point(520, 12)
        Me.lblTimeRemaining.Margin = New System.Windows.Forms.Padding(5, 12, 5, 5)
        Me.lblTimeRemaining.Name = "lblTimeRemaining"
        Me.lblTimeRemaining.Size = New System.Drawing.Size(490, 43)
        Me.lblTimeRemaining.TabIndex = 9
        Me.lblTimeRemaining.Text = "Time Remaining:"
        Me.lblTimeRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExpirationDate
        '
        Me.lblExpirationDate.AutoSize = True
        Me.tlpPanel.SetColumnSpan(Me.lblExpirationDate, 2)
        Me.lblExpirationDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExpirationDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpirationDate.Location = New System.Drawing.Point(5, 12)
        Me.lblExpirationDate.Margin = New System.Windows.Forms.Padding(5, 12, 5, 5)
        Me.lblExpirationDate.Name = "lblExpirationDate"
        Me.lblExpirationDate.Size = New System.Drawing.Size(490, 43)
        Me.lblExpirationDate.TabIndex = 10
        Me.lblExpirationDate.Text = "License Expiration Date:"
        Me.lblExpirationDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(5, 77)
        Me.lblName.Margin = New System.Windows.Forms.Padding(5)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(190, 24)
        Me.lblName.TabIndex = 17
        Me.lblName.Text = "Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(5, 111)
        Me.lblAddress.Margin = New System.Windows.Forms.Padding(5)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(190, 24)
        Me.lblAddress.TabIndex = 18
        Me.lblAddress.Text = "Address:"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAddress2
        '
        Me.lblAddress2.AutoSize = True
        Me.lblAddress2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress2.Location = New System.Drawing.Point(5, 145)
        Me.lblAddress2.Margin = New System.Windows.Forms.Padding(5)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(190, 24)
        Me.lblAddress2.TabIndex = 19
        Me.lblAddress2.Text = "Address-2:"
        Me.lblAddress2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.Location = New System.Drawing.Point(5, 179)
        Me.lblCity.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(190, 24)
        Me.lblCity.TabIndex = 20
        Me.lblCity.Text = "City:"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZip
        '
        Me.lblZip.AutoSize = True
        Me.lblZip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZip.Location = New System.Drawing.Point(5, 247)
        Me.lblZip.Margin = New System.Windows.Forms.Padding(5)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(190, 24)
        Me.lblZip.TabIndex = 21
        Me.lblZip.Text = "Zip Code:"
        Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(5, 213)
        Me.lblState.Margin = New System.Windows.Forms.Padding(5)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(190, 24)
        Me.lblState.TabIndex = 22
        Me.lblState.Text = "State:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(205, 74)
        Me.txtName.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(284, 27)
        Me.txtName.TabIndex = 0
        '
        'txtAddress
        '
        Me.txtAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtAddress.Location = New System.Drawing.Point(205, 108)
        Me.txtAddress.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(284, 27)
        Me.txtAddress.TabIndex = 1
        '
        'txtAddress2
        '
        Me.txtAddress2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtAddress2.Location = New System.Drawing.Point(205, 142)
        Me.txtAddress2.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(284, 27)
        Me.txtAddress2.TabIndex = 2
        '
        'txtCity
        '
        Me.txtCity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtCity.Location = New System.Drawing.Point(205, 176)
        Me.txtCity.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(284, 27)
        Me.txtCity.TabIndex = 3
        '
        'txtState
        '
        Me.txtState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtState.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtState.Location = New System.Drawing.Point(205, 210)
        Me.txtState.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(284, 27)
        Me.txtState.TabIndex = 4
        '
        'txtZip
        '
        Me.txtZip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtZip.Location = New System.Drawing.Point(205, 244)
        Me.txtZip.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(284, 27)
        Me.txtZip.TabIndex = 5
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.Location = New System.Drawing.Point(520, 77)
        Me.lblCountry.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(190, 24)
        Me.lblCountry.TabIndex = 23
        Me.lblCountry.Text = "Country:"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(520, 111)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(5)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(190, 24)
        Me.lblEmail.TabIndex = 45
        Me.lblEmail.Text = "E-Mail:"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.Location = New System.Drawing.Point(520, 145)
        Me.lblPhone.Margin = New System.Windows.Forms.Padding(5)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(190, 24)
        Me.lblPhone.TabIndex = 24
        Me.lblPhone.Text = "Phone:"
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyName.Location = New System.Drawing.Point(520, 179)
        Me.lblCompanyName.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(190, 24)
        Me.lblCompanyName.TabIndex = 25
        Me.lblCompanyName.Text = "Company Name:"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompanyPhone
        '
        Me.lblCompanyPhone.AutoSize = True
        Me.lblCompanyPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyPhone.Location = New System.Drawing.Point(520, 213)
        Me.lblCompanyPhone.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCompanyPhone.Name = "lblCompanyPhone"
        Me.lblCompanyPhone.Size = New System.Drawing.Size(190, 24)
        Me.lblCompanyPhone.TabIndex = 26
        Me.lblCompanyPhone.Text = "Company Phone:"
        Me.lblCompanyPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCountry
        '
        Me.tlpPanel.SetColumnSpan(Me.txtCountry, 2)
        Me.txtCountry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtCountry.Location = New System.Drawing.Point(720, 74)
        Me.txtCountry.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(284, 27)
        Me.txtCountry.TabIndex = 6
        '
        'txtEmail
        '
        Me.tlpPanel.SetColumnSpan(Me.txtEmail, 2)
        Me.txtEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtEmail.Location = New System.Drawing.Point(720, 108)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(284, 27)
        Me.txtEmail.TabIndex = 7
        '
        'txtPhone
        '
        Me.tlpPanel.SetColumnSpan(Me.txtPhone, 2)
        Me.txtPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtPhone.Location = New System.Drawing.Point(720, 142)
        Me.txtPhone.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(284, 27)
        Me.txtPhone.TabIndex = 8
        '
        'txtCompanyName
        '
        Me.tlpPanel.SetColumnSpan(Me.txtCompanyName, 2)
        Me.txtCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtCompanyName.Location = New System.Drawing.Point(720, 176)
        Me.txtCompanyName.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(284, 27)
        Me.txtCompanyName.TabIndex = 9
        '
        'txtCompanyPhone
        '
        Me.tlpPanel.SetColumnSpan(Me.txtCompanyPhone, 2)
        Me.txtCompanyPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCompanyPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.txtCompanyPhone.Location = New System.Drawing.Point(720, 210)
        Me.txtCompanyPhone.Margin = New System.Windows.Forms.Padding(5, 2, 11, 2)
        Me.txtCompanyPhone.Name = "txtCompanyPhone"
        Me.txtCompanyPhone.Size = New System.Drawing.Size(284, 27)
        Me.txtCompanyPhone.TabIndex = 10
        '
        'lblLicenseKey
        '
        Me.lblLicenseKey.AutoSize = True
        Me.tlpPanel.SetColumnSpan(Me.lblLicenseKey, 2)
        Me.lblLicenseKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLicenseKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblLicenseKey.Location = New System.Drawing.Point(5, 296)
        Me.lblLicenseKey.Margin = New System.Windows.Forms.Padding(5)
        Me.lblLicenseKey.Name = "lblLicenseKey"
        Me.lblLicenseKey.Size = New System.Drawing.Size(490, 20)
        Me.lblLicenseKey.TabIndex = 50
        Me.lblLicenseKey.Text = "License Key"
        Me.lblLicenseKey.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblActivationCode
        '
        Me.lblActivationCode.AutoSize = True
        Me.tlpPanel.SetColumnSpan(Me.lblActivationCode, 3)
        Me.lblActivationCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblActivationCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivationCode.Location = New System.Drawing.Point(520, 296)
        Me.lblActivationCode.Margin = New System.Windows.Forms.Padding(5)
        Me.lblActivationCode.Name = "lblActivationCode"
        Me.lblActivationCode.Size = New System.Drawing.Size(490, 20)
        Me.lblActivationCode.TabIndex = 51
        Me.lblActivationCode.Text = "Activation Code"
        Me.lblActivationCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLicenseKey
        '
        Me.txtLicenseKey.BackColor = System.Drawing.Color.White
        Me.tlpPanel.SetColumnSpan(Me.txtLicenseKey, 2)
        Me.txtLicenseKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLicenseKey.Enabled = False
        Me.txtLicenseKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLicenseKey.Location = New System.Drawing.Point(5, 326)
        Me.txtLicenseKey.Margin = New System.Windows.Forms.Padding(5)
        Me.txtLicenseKey.Name = "txtLicenseKey"
        Me.txtLicenseKey.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLicenseKey.Size = New System.Drawing.Size(490, 27)
        Me.txtLicenseKey.TabIndex = 52
        Me.txtLicenseKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtActivationCode
        '
        Me.tlpPanel.SetColumnSpan(Me.txtActivationCode, 3)
        Me.txtActivationCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtActivationCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivationCode.Location = New System.Drawing.Point(520, 326)
        Me.txtActivationCode.Margin = New System.Windows.Forms.Padding(5)
        Me.txtActivationCode.Name = "txtActivationCode"
        Me.txtActivationCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtActivationCode.Size = New System.Drawing.Size(490, 27)
        Me.txtActivationCode.TabIndex = 53
        Me.txtActivationCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPasteActivationCode
        '
        Me.tlpPanel.SetColumnSpan(Me.btnPasteActivationCode, 3)
        Me.btnPasteActivationCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPasteActivationCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPasteActivationCode.Location = New System.Drawing.Point(540, 385)
        Me.btnPasteActivationCode.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.btnPasteActivationCode.Name = "btnPasteActivationCode"
        Me.btnPasteActivationCode.Size = New System.Drawing.Size(450, 36)
        Me.btnPasteActivationCode.TabIndex = 13
        Me.btnPasteActivationCode.Text = "Paste Activation Code From Clipboard"
        Me.btnPasteActivationCode.UseVisualStyleBackColor = True
        '
        'btnProcessActivationCode
        '
        Me.tlpPanel.SetColumnSpan(Me.btnProcessActivationCode, 3)
        Me.btnProcessActivationCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnProcessActivationCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProcessActivationCode.Location = New System.Drawing.Point(540, 431)
        Me.btnProcessActivationCode.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.btnProcessActivationCode.Name = "btnProcessActivationCode"
        Me.btnProcessActivationCode.Size = New System.Drawing.Size(450, 36)
        Me.btnProcessActivationCode.TabIndex = 14
        Me.btnProcessActivationCode.Text = "Process Activation Code"
        Me.btnProcessActivationCode.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.tlpPanel.SetColumnSpan(Me.btnContinue, 4)
        Me.btnContinue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContinue.Location = New System.Drawing.Point(275, 497)
        Me.btnContinue.Margin = New System.Windows.Forms.Padding(75, 5, 75, 5)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(490, 36)
        Me.btnContinue.TabIndex = 0
        Me.btnContinue.Text = "Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'btnCopyLicenseKey
        '
        Me.btnCopyLicenseKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCopyLicenseKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyLicenseKey.Location = New System.Drawing.Point(5, 385)
        Me.btnCopyLicenseKey.Margin = New System.Windows.Forms.Padding(5)
        Me.btnCopyLicenseKey.Name = "btnCopyLicenseKey"
        Me.btnCopyLicenseKey.Size = New System.Drawing.Size(190, 36)
        Me.btnCopyLicenseKey.TabIndex = 54
        Me.btnCopyLicenseKey.Text = "Copy License Key"
        Me.btnCopyLicenseKey.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 90)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Time Remaining on License:  "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(43, 75)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 40)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Expiration Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'openLicenseFileDialog
        '
        Me.openLicenseFileDialog.FileName = "OpenFileDialog"
        '
        'frmLicense
        '
        Me.AcceptButton = Me.btnContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1037, 558)
        Me.Controls.Add(Me.tlpPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicense"
        Me.Padding = New System.Windows.Forms.Padding(11, 10, 11, 10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License Information"
        Me.tlpPanel.ResumeLayout(False)
        Me.tlpPanel.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTimeRemaining As System.Windows.Forms.Label
    Friend WithEvents lblExpirationDate As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblAddress2 As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents lblCompanyPhone As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblLicenseKey As System.Windows.Forms.Label
    Friend WithEvents lblActivationCode As System.Windows.Forms.Label
    Friend WithEvents txtLicenseKey As System.Windows.Forms.TextBox
    Friend WithEvents txtActivationCode As System.Windows.Forms.TextBox
    Friend WithEvents btnCopyLicenseInfo As System.Windows.Forms.Button
    Friend WithEvents btnPasteActivationCode As System.Windows.Forms.Button
    Friend WithEvents btnProcessActivationCode As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnCopyLicenseKey As System.Windows.Forms.Button
    Friend WithEvents openLicenseFileDialog As System.Windows.Forms.OpenFileDialog
End Class
