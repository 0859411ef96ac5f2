''' <summary>
''' Shows how much licence time is left and lets the user send out a key and paste back an
''' activation code. CheckLicense runs first: it asks Licensing_Code for the licence state, sets
''' DaysRemaining and LicExpired, and opens the dialog when the licence is near expiry or when asked
''' to. SetUp turns DaysRemaining into the labels, title and button text, fills the contact boxes
''' from the public fields and gets a fresh licence key. Processing an activation code changes
''' DaysRemaining and calls SetUp again. On close, edited contact details are written back to the
''' fields and UserInfoChanged is raised; an expired licence ends the program.
''' </summary>
Public Class frmLicense
    ''' <summary>
    ''' Decides whether Continue and closing the form end the program. CheckLicense and SetUp both
    ''' set it.
    ''' </summary>
    Dim LicExpired As Boolean = False
    ''' <summary>
    ''' Set by CheckLicense when more than 7300 days remain. Nothing in this class reads it.
    ''' </summary>
    Dim CopyProtReleased As Boolean = False
    Public Recovery As Boolean = False
    ''' <summary>
    ''' Raised once from FormClosing when any contact field was edited, so the owner can store the
    ''' new values.
    ''' </summary>
    Public Event UserInfoChanged As EventHandler
    Public Program_Name As String
    Public Version As String
    ''' <summary>
    ''' This field hides the form's own Name property. Inside the class, Name means the user's name.
    ''' </summary>
    Public Name As String
    Public Address As String
    Public Address2 As String
    Public City As String
    Public State As String
    Public Zip As String
    Public Country As String
    Public Email As String
    Public Phone As String
    Public CompanyName As String
    Public CompanyPhone As String
    Public ExpirationDate As Date
    ''' <summary>
    ''' A value of -1 or less means expired. A value above 7300 is treated as an unlocked licence.
    ''' </summary>
    Public DaysRemaining As Integer

    ''' <summary>
    ''' Every argument defaults to an empty string, so a new user starts with blank boxes. The
    ''' values are only copied into the text boxes when SetUp runs.
    ''' </summary>
    Public Sub New(Optional ByVal Name As String = "", _
                     Optional ByVal Address As String = "", _
                     Optional ByVal Address2 As String = "", _
                     Optional ByVal City As String = "", _
                      Optional ByVal State As String = "", _
                     Optional ByVal Zip As String = "", _
                     Optional ByVal Country As String = "", _
                     Optional ByVal Email As String = "", _
                     Optional ByVal Phone As String = "", _
                     Optional ByVal CompanyName As String = "", _
                     Optional ByVal CompanyPhone As String = "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The form is scaled to its font, but Mono leaves the table's fixed rows and columns as
        ' designed; the form is made to hold the whole table, so the Continue row stays in view.
        Me.ClientSize = System.Drawing.Size.Add(tlpPanel.GetPreferredSize(System.Drawing.Size.Empty), Me.Padding.Size)

        ' Add any initialization after the InitializeComponent() call.
        Program_Name = "Elrelor Net Carbohydrate and Protein System"

        ' Taken from the assembly's version info and written into the copied licence summary.
        Version = My.Application.Info.Version.ToString
        Me.Name = Name
        Me.Address = Address
        Me.Address2 = Address2
        Me.City = City
        Me.State = State
        Me.Zip = Zip
        Me.Country = Country
        Me.Email = Email
        Me.Phone = Phone
        Me.CompanyName = CompanyName
        Me.CompanyPhone = CompanyPhone
    End Sub

    ''' <summary>
    ''' Repeats until the licence state is known. If the Machine_ID setting reads "RESET", it tries
    ''' the backup data first. If that does not return "OK", it writes a new 31-day licence and
    ''' checks the setting again on the next pass. With AlwaysShow False, the dialog opens only at
    ''' 45 days or fewer. For example, 60 days left opens no window and 30 days left does.
    ''' </summary>
    Public Sub CheckLicense(Optional ByVal AlwaysShow As Boolean = False)
        Dim found As Boolean = False
        Dim Status As String
        Dim Message As String
        Dim Response As String
        CopyProtReleased = False
        Do Until found = True
            ' "RESET" is the value that the reset activation code stores in this setting.
            If My.Settings.Machine_ID <> "RESET" Then
                Status = Licensing_Code.Evaluate_License_Data()
                Select Case Status
                    ' A clock earlier than the last opening stops the program here, before any
                    ' dialog is shown.
                    Case "SYSTEM CLOCK SET BACK"
                        Message = "Your system clock has been set to a time earlier than the last time this program was opened.  Please reset your system clock to the current date and time, and try again."
                        MsgBox(Message, MsgBoxStyle.Information, "System Clock Turned Back")
                        End
                    Case "LICENSE EXPIRED"
                        ' -1 makes SetUp take its expired branch and makes Get_License_Info print
                        ' "Expired".
                        DaysRemaining = -1
                        LicExpired = True
                        found = True
                    Case Else
                        ' Any other status is taken as a count of days, converted from the
                        ' returned string.
                        DaysRemaining = Status
                        LicExpired = False
                        found = True
                        If DaysRemaining > 7300 Then
                            CopyProtReleased = True
                        Else
                            CopyProtReleased = False
                        End If
                End Select
            Else
                'SYSTEM FILE HAS BEEN DELETED. RESET THE PROGRAM SO IT RUNS
                Response = Licensing_Code.Load_Backup_License_Data()
                If Response <> "OK" Then
                    'IF no backup data is found, hard reset the program
                    DaysRemaining = 31
                    ' All three writes happen together so the machine, expiry and last-opened data
                    ' agree before the loop checks the setting again.
                    Licensing_Code.Set_Machine_ID_Data(False)
                    Licensing_Code.Set_Expiration_Data(DaysRemaining, False)
                    Licensing_Code.Set_Last_Opened_Data(Now(), True)
                End If
            End If
        Loop

        ' Measured from now, so a result of -1 gives yesterday's date.
        ExpirationDate = Now.AddDays(DaysRemaining)

        'Display the license screen if the days remaining is 45 days or less
        If AlwaysShow = False Then
            If DaysRemaining <= 45 Then
                SetUp()
                Me.ShowDialog()
            End If
        Else
            SetUp()
            Me.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Can be called again after an activation code is processed; it redraws everything from
    ''' DaysRemaining. Days are split into 365-day years and 30-day months, not calendar ones. For
    ''' example, 400 days gives 1 year, 35 days left over, then 1 month and 5 days, shown as "1
    ''' Year, 1 Month and 5 Days". 395 days gives "1 Year and 1 Month".
    ''' </summary>
    Public Sub SetUp()
        Dim ExpLabel As String
        Dim TimeLabel As String
        Dim Years As Integer = 0
        Dim Months As Integer = 0
        Dim DaysLeft As Integer = 0
        ExpLabel = "License Expiration Date:  "
        TimeLabel = "Time Remaining:  "
        ' Zero or negative days skip the split entirely; the expired branch below then clears
        ' TimeLabel.
        Dim TempDays As Object = DaysRemaining
        If TempDays > 0 Then
            Years = TempDays \ 365
            If Years > 0 Then
                TempDays = TempDays Mod 365
            End If
            Months = TempDays \ 30
            If Months > 0 Then
                TempDays = TempDays Mod 30
            End If
            DaysLeft = TempDays
            If Years > 0 Then
                If Years = 1 Then
                    TimeLabel += "1 Year"
                Else
                    TimeLabel += Years & " Years"
                End If
                ' A comma is used only when both months and days follow; otherwise the next part
                ' is joined with "and".
                If Months > 0 Or DaysLeft > 0 Then
                    If Months > 0 And DaysLeft > 0 Then
                        TimeLabel += ", "
                    Else
                        TimeLabel += " and "
                    End If
                End If
            End If
            If Months > 0 Then
                If Months = 1 Then
                    TimeLabel += "1 Month"
                Else
                    TimeLabel += Months & " Months"
                End If
                If DaysLeft > 0 Then
                    TimeLabel += " and "
                End If
            End If
            If DaysLeft > 0 Then
                If DaysLeft = 1 Then
                    TimeLabel += "1 Day"
                Else
                    TimeLabel += DaysLeft & " Days"
                End If
            Else
                ' Reached when every part is zero after the split.
                If Years + Months = 0 Then
                    TimeLabel += "None"
                End If
            End If

        End If

        ' Counts of 7300 or more show "License Purchased" and leave the title, button text and
        ' LicExpired as they were.
        If DaysRemaining < 7300 Then
            ExpirationDate = Now.AddDays(DaysRemaining)
            If DaysRemaining > 0 Then
                ExpLabel = "License Expiration Date:  " & ExpirationDate.ToShortDateString
                ' 1 to 45 days is shown as an expiry notice with a Continue button. 46 to 7299
                ' days shows a Return to Program button.
                If DaysRemaining <= 45 Then
                    Me.Text = Program_Name & " License Information - License Expiration Notice"
                    btnContinue.Text = "Continue"
                    LicExpired = False
                Else
                    Me.Text = Program_Name & " License Information"
                    btnContinue.Text = "Return to Program"
                    LicExpired = False
                End If
            Else
                Me.Text = Program_Name & " License Information - License Expired"
                ExpLabel = "License Expired"
                TimeLabel = ""
                ' With LicExpired True, both this button and closing the window end the program.
                btnContinue.Text = "Exit Program"
                LicExpired = True
            End If
        Else
            ExpLabel = "License Purchased"
            TimeLabel = ""
        End If

        lblExpirationDate.Text = ExpLabel
        lblTimeRemaining.Text = TimeLabel

        lblName.Text = "Name:"
        lblAddress.Text = "Address:"
        lblAddress2.Text = "Address-2:"
        lblCity.Text = "City:"
        lblState.Text = "State:"
        lblZip.Text = "Zip:"
        lblCountry.Text = "Country:"
        lblEmail.Text = "E-Mail:"
        lblPhone.Text = "Phone:"
        lblCompanyName.Text = "Company Name"
        lblCompanyPhone.Text = "Company Phone"

        lblLicenseKey.Text = "License Key"
        lblActivationCode.Text = "Activation Code"

        btnCopyLicenseKey.Text = "Copy License Key"
        btnCopyLicenseInfo.Text = "Copy All License Information"
        btnPasteActivationCode.Text = "Paste Activation Code From Clipboard"
        btnProcessActivationCode.Text = "Process Activation Code"

        txtName.Text = Name
        txtAddress.Text = Address
        txtAddress2.Text = Address2
        txtCity.Text = City
        txtState.Text = State
        txtZip.Text = Zip
        txtCountry.Text = Country
        txtEmail.Text = Email
        txtPhone.Text = Phone
        txtCompanyName.Text = CompanyName
        txtCompanyPhone.Text = CompanyPhone
        ' Clearing the box raises TextChanged, but trimmed empty text does not enable the button.
        ' The next line then disables it explicitly.
        txtActivationCode.Text = ""
        btnProcessActivationCode.Enabled = False

        ' A new key is requested each time SetUp runs, so the box always shows the current key.
        txtLicenseKey.Text = Licensing_Code.Create_Authorization_Request_Code()
    End Sub

    Private Sub txtActivationCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtActivationCode.TextChanged
        ' Only enables the button; the Process handler checks again for empty text.
        If Trim(txtActivationCode.Text) <> "" Then btnProcessActivationCode.Enabled = True
    End Sub

    Private Sub btnCopyLicenseKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyLicenseKey.Click
        ' Passing True keeps the text on the clipboard after the program exits.
        Clipboard.SetDataObject(txtLicenseKey.Text, True)
        Dim Message As String = "Your license key has been copied.  Please contact the Animal Science Department at Elrelor University to get your Activation Code."
        MsgBox(Message, MsgBoxStyle.Information, "License Key Copied")
    End Sub

    Private Sub btnCopyLicenseInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyLicenseInfo.Click
        ' False adds the "Send this information" line to the summary.
        Clipboard.SetDataObject(Get_License_Info(False), True)
        Dim Message As String = "Your license key has been copied.  Please contact the Animal Science Department at Elrelor University to get your Activation Code."
        MsgBox(Message, MsgBoxStyle.Information, "License Information Copied")


    End Sub

    Private Sub btnPasteActivationCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPasteActivationCode.Click
        Dim message As String = ""
        Dim iData As IDataObject = Clipboard.GetDataObject()
        ' The box is cleared first so the paste replaces any earlier code instead of adding to it.
        ' If the clipboard holds no text, the box is left as it was.
        If iData.GetDataPresent(DataFormats.Text) Then
            txtActivationCode.Text = ""
            txtActivationCode.Paste()
        End If
    End Sub

    Private Sub btnProcessActivationCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcessActivationCode.Click
        Dim message As String = ""
        If Trim(txtActivationCode.Text) = "" Then
            message = "No Activation Code Present"
            MsgBox(message, MsgBoxStyle.Information)
        Else
            ' The response is either one of the error strings below, "RESET", or a number of days.
            Dim Response As String = Licensing_Code.Process_License_Activation_Code(txtActivationCode.Text)

            Select Case Response
                Case "INVALID MACHINE ID", "INVALID NUMBER OF DAYS"
                    message = "The Activation Code that was entered is not valid." & vbCrLf & vbCrLf & "Please check the code and try again.  If it still does not work, contact the Department of Animal Science at Elrelor University to get another one."
                    MsgBox(message, MsgBoxStyle.Information, "Invalid Activation Code")
                    Exit Sub
                Case "RESET"
                    ' All three settings are marked "RESET" and saved. The next CheckLicense then
                    ' takes its backup-or-new-licence path.
                    My.Settings.Machine_ID = "RESET"
                    My.Settings.Expiration_ID = "RESET"
                    My.Settings.Last_Opened_ID = "RESET"
                    My.Settings.Save()
                    ' The licence data file next to the executable is deleted before the program
                    ' ends.
                    Dim tmpLicensefileName As String = My.Application.Info.DirectoryPath & "\CNCPS.resources"
                    My.Computer.FileSystem.DeleteFile(tmpLicensefileName)

                    message = "The license information for this copy of the CNCPS has been reset successfully."
                    MsgBox(message, MsgBoxStyle.Information, "Program License Reset")
                    End
                Case Else
                    ' For example, "90" gives 90 days. SetUp then shows "3 Months" and Return to
                    ' Program, and clears LicExpired so Continue no longer ends the program.
                    DaysRemaining = Response
                    If DaysRemaining > 7300 Then
                        message = "Your license has been unlocked."
                        MsgBox(message, MsgBoxStyle.Information, "Activation Code Processed")
                    Else
                        message = "Your license has been set to " & DaysRemaining & " days."
                        MsgBox(message, MsgBoxStyle.Information, "Activation Code Processed")
                    End If
                    SetUp()
            End Select
        End If
    End Sub

    Private Sub txtLicenseKey_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLicenseKey.KeyDown
        ' Every key in KeyDown is marked as handled. The key text is set only by SetUp.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Builds the plain-text summary from the live box contents, not the saved fields. Address-2 is
    ''' left out when empty. The expiry date is worked out again from now and DaysRemaining.
    ''' </summary>
    Private Function Get_License_Info(Optional ByVal ToEmail As Boolean = True) As String
        Dim Info As String = ""
        Info += Program_Name & " Licensing Activation/Renewal"
        Info += vbCrLf & vbCrLf & vbCrLf
        If ToEmail = False Then Info += "Send this information to the Animal Science Department at Elrelor Univeristy." & vbCrLf & vbCrLf
        Info += "Program Version:  " & Version & vbCrLf & vbCrLf
        Info += "Date:  " & Now().ToShortDateString & vbCrLf & vbCrLf
        Info += Me.txtName.Text & vbCrLf
        Info += Me.txtAddress.Text & vbCrLf
        If Me.txtAddress2.Text <> "" Then Info += Me.txtAddress2.Text & vbCrLf
        Info += Me.txtCity.Text & ", " & Me.txtState.Text & ", " & Me.txtZip.Text & vbCrLf
        Info += Me.txtCountry.Text & vbCrLf
        Info += vbCrLf
        Info += "Phone:  " & Me.txtPhone.Text & vbCrLf
        Info += "E-Mail:  " & Me.txtEmail.Text & vbCrLf
        Info += vbCrLf
        Info += "Company Name:  " & Me.txtCompanyName.Text & vbCrLf
        Info += "Company Phone:  " & Me.txtCompanyPhone.Text & vbCrLf
        Info += vbCrLf
        If DaysRemaining > 0 Then
            Info += "License Expiration Date:  " & Now.AddDays(DaysRemaining).ToShortDateString & vbCrLf
            Info += "Days Remaining on License:  " & DaysRemaining & vbCrLf
        Else
            Info += "License Expiration Date:  Expired" & vbCrLf
            Info += "Days Remaining on License:  None" & vbCrLf
        End If
        Info += vbCrLf & vbCrLf
        Info += "** License Key **" & vbCrLf
        Info += vbCrLf
        Info += Me.txtLicenseKey.Text & vbCrLf & vbCrLf
        Return Info
    End Function

    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' An expired licence ends the program instead of closing the dialog.
        If LicExpired = False Then
            Me.Close()
        Else
            End
        End If
    End Sub

    Private Sub frmLicense_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Changed As Boolean = False
        ' The trimmed box text is compared with each field. A field is replaced only when it
        ' differs, and any difference sets Changed.
        If Name <> Trim(txtName.Text) Then Name = Trim(txtName.Text) : Changed = True
        If Address <> Trim(txtAddress.Text) Then Address = Trim(txtAddress.Text) : Changed = True
        If Address2 <> Trim(txtAddress2.Text) Then Address2 = Trim(txtAddress2.Text) : Changed = True
        If City <> Trim(txtCity.Text) Then City = Trim(txtCity.Text) : Changed = True
        If State <> Trim(txtState.Text) Then State = Trim(txtState.Text) : Changed = True
        If Zip <> Trim(txtZip.Text) Then Zip = Trim(txtZip.Text) : Changed = True
        If Email <> Trim(txtEmail.Text) Then Email = Trim(txtEmail.Text) : Changed = True
        If Country <> Trim(txtCountry.Text) Then Country = Trim(txtCountry.Text) : Changed = True
        If Phone <> Trim(txtPhone.Text) Then Phone = Trim(txtPhone.Text) : Changed = True
        If CompanyName <> Trim(txtCompanyName.Text) Then CompanyName = Trim(txtCompanyName.Text) : Changed = True
        If CompanyPhone <> Trim(txtCompanyPhone.Text) Then CompanyPhone = Trim(txtCompanyPhone.Text) : Changed = True

        ' Raised at most once per close, however many fields changed.
        If Changed = True Then
            RaiseEvent UserInfoChanged(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub frmLicense_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Covers closing with the window's close box, which does not go through btnContinue_Click.
        If LicExpired = True Then End
    End Sub

End Class
