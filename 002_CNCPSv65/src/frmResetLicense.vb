''' <summary>
''' Generates a random four-digit request code when the form is built, shows it to the user, and
''' keeps it in ResetRequestCode for the form's lifetime. On OK, the pasted reset code is trimmed,
''' decrypted and split on hyphens into request code, month, day and year. SpecialOp_Reset_License
''' checks those parts and resets the licence, and License_Reset_Return_Message turns its result
''' word into the text shown to the user. The dialog closes itself only after a successful reset, so
''' a failed attempt can be retried against the same request code.
''' </summary>
Public Class frmResetLicense

    ''' <summary>
    ''' Set only by SetUp, and every reset code is checked against it, so calling SetUp again makes
    ''' codes issued for the earlier value fail.
    ''' </summary>
    Dim ResetRequestCode As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The form is scaled to its font, but Mono leaves the table's fixed rows as designed; the
        ' form is made tall enough for them, so the OK and Cancel row stays in view.
        Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, tlpResetLicense.GetPreferredSize(System.Drawing.Size.Empty).Height)

        ' Add any initialization after the InitializeComponent() call.
        SetUp()

    End Sub


    Public Sub SetUp()

        Dim IntroMessage1, IntroMessage2, IntroMessage3 As String

        Me.Text = "Reset CNCPS v. 6.5 License"

        IntroMessage1 = "This action will reset the licensing information for this copy of the CNCPS."
        IntroMessage2 = "Please send the Reset Request Code below to the Dept. of Animal Science at Greenvale Institute."
        IntroMessage3 = "Do not close this screen until you receive the Reset Code from Greenvale Institute."

        Me.ResetRequestCode = CStr(NextRequestCodeValue(1000, 9999))

        Me.btnPasteResetCode.Text = "Paste Reset Code from Clipboard"

        Me.lblIntroMessage.Text = IntroMessage1 & ControlChars.NewLine & ControlChars.NewLine & IntroMessage2 & ControlChars.NewLine & ControlChars.NewLine & IntroMessage3
        Me.lblResetRequestCode.Text = "Reset Request Code:  " & Me.ResetRequestCode

    End Sub


    ''' <summary>
    ''' Draws uniformly from MinValue up to MaxValueExclusive - 1 using the cryptographic generator.
    ''' MaxValueExclusive must exceed MinValue, because CUInt of a negative range throws and a zero
    ''' range makes Mod divide by zero.
    ''' </summary>
    Private Shared Function NextRequestCodeValue(ByVal MinValue As Integer, ByVal MaxValueExclusive As Integer) As Integer

        Dim Range As UInteger = CUInt(MaxValueExclusive - MinValue)
        ' For (1000, 9999), Range is 8999 and UInteger.MaxValue Mod 8999 is 5566, so Limit is
        ' 4294961729, the largest multiple of 8999 not above the maximum. Rejecting draws at or
        ' above it keeps every remainder equally likely, giving codes from 1000 to 9998.
        Dim Limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod Range)
        Dim Buffer(3) As Byte
        Dim Value As UInteger

        Using Generator As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
            Do
                Generator.GetBytes(Buffer)
                Value = BitConverter.ToUInt32(Buffer, 0)
            Loop While Value >= Limit
        End Using

        Return MinValue + CInt(Value Mod Range)

    End Function


    Private Sub btnPasteResetCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteResetCode.Click

        ' Only text data is taken. Clearing the box first makes Paste, which inserts at the
        ' current selection, leave just the clipboard text.
        Dim ClipData As IDataObject = Clipboard.GetDataObject()

        'Check to see if the data type in the clipboard is text
        If (ClipData.GetDataPresent(DataFormats.Text)) Then

            'If there is already text in the reset code textbox, empty it.
            Me.txtResetCode.Text = ""

            'Paste data from the Clipboard into the textbox
            Me.txtResetCode.Paste()

        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim ResetMessage As String
        Dim ResetData_Encoded As String
        Dim ResetData_Decoded As String
        Dim ResetData_Decoded_Parsed() As String
        Dim ResetReturnCode As String


        ' Trimming drops stray spaces around a pasted code. The decrypted text is expected to hold
        ' the request code, month, day and year joined by hyphens.
        ResetData_Encoded = Trim(Me.txtResetCode.Text)
        ResetMessage = ""


        'DECODE THE CODE ENTERED BY THE USER
        ResetData_Decoded = EncryptionFunctions.StringDecrypt(ResetData_Encoded, "<RESET_DECRYPTION_KEY>")


        'Parse decoded data
        ResetData_Decoded_Parsed = Split(ResetData_Decoded, "-")


        ' Both INVALID and INVALID DATE reach the same error text. On failure the form stays open
        ' and keeps the same request code for another try.
        ResetReturnCode = SpecialOp_Reset_License(ResetData_Decoded_Parsed)
        ResetMessage = License_Reset_Return_Message(ResetReturnCode)

        MsgBox(ResetMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Title:="Reset CNCPS v. 6.5 License")


        If (ResetReturnCode = "OK") Then
            Me.Close()
        End If


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' btnCancel is also the form's CancelButton, so pressing Esc ends here as well.
        Me.Close()
    End Sub

#Region " RESETTING THE LICENSE "

    ''' <summary>
    ''' Returns OK after resetting the licence, INVALID when a part is missing or non-numeric or the
    ''' request code differs, and INVALID DATE when the expiry has passed.
    ''' </summary>
    Public Function SpecialOp_Reset_License(ByVal Reset_Info() As String) As String

        Dim RequestCode As String
        Dim ResetDate As Date
        Dim ResetDay, ResetMonth As Integer
        Dim ResetYear As Integer


        'SEPARATE DATA
        Try
            ' Reading a missing element raises an index error, so each of the four reads is
            ' wrapped to turn a short array into INVALID.
            RequestCode = Reset_Info(0)

        Catch ex As Exception
            'If this fails, there is not enough information to gain entrance to this special operation.
            Return "INVALID"

        End Try


        '-------GET RESET DATE----------------------------------------------

        Try
            ResetMonth = CInt(Reset_Info(1))
        Catch ex As Exception
            Return "INVALID"
        End Try

        Try
            ResetDay = CInt(Reset_Info(2))
        Catch ex As Exception
            Return "INVALID"
        End Try

        Try
            ResetYear = CInt(Reset_Info(3))
        Catch ex As Exception
            Return "INVALID"
        End Try

        ' The date has no time part, so it means midnight at the start of that day. Because Now
        ' must be earlier, a code stops working as that day begins.
        ResetDate = New Date(ResetYear, ResetMonth, ResetDay) 'Cast as Date Variable

        '-------------------------------------------------------------------

        If (RequestCode <> Me.ResetRequestCode) Then
            ' The first part must equal the displayed request code exactly as a string.
            Return "INVALID"
        End If

        'Ensure the current date is BEFORE the reset date.
        If (Now < ResetDate) Then

            'If so, reset license status
            Licensing_Code.Reset_CNCPS_License()

            Return "OK"
        Else
            Return "INVALID DATE"
        End If

    End Function

    Public Function License_Reset_Return_Message(ByVal Reset_Return_Code As String) As String

        Dim Message As String

        ' Contains matches both INVALID and INVALID DATE, so an expired code gets the same message
        ' as a wrong one. Any other word gives an empty message.
        If (Reset_Return_Code.Contains("INVALID")) Then
            Message = "The Reset Code that was entered is invalid.  " & _
                "Please check your code and try again, or contact Greenvale Institute for assistance."

        ElseIf (Reset_Return_Code = "OK") Then
            Message = "The license for this copy of the CNCPS v. 6.5 has been successfully reset."

        Else
            Message = ""
        End If

        Return Message

    End Function

#End Region

End Class
