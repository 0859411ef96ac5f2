' Keeps three licence values in application settings (a machine identifier, an encrypted
' expiration record and an encrypted last-opened record) and mirrors them to a binary backup file
' beside the executable. The setters write a setting, save the settings and can rewrite the
' backup. The getters decrypt a record, split it on "@@@" and return its date only when the
' embedded hash matches the hash of the current Machine_ID; otherwise they return 1/1/1111.
' Evaluate_License_Data drives startup: it restores empty settings from the backup, starts a
' trial, or reports days left, expiry or a clock set back.
Imports System.IO

Module Licensing_Code

    ' All the code in this module is used to maintain the CNCPS Licensing System.
    ' It is designed to be compatible with earlier version of this module.


    Dim LicKeyCode As String = "PLACEHLD"

    ''' <summary>
    ''' Save, Load and Reset all use this one path in the application directory.
    ''' </summary>
    Dim LicBackupPathName As String = My.Application.Info.DirectoryPath & "\" & "CNCPS.resources" 'This should not match the name of a file type that might be associated with this program.

    Public Sub Set_Machine_ID_Data(Optional ByVal SaveBackup As Boolean = True)
        ' Machine_ID is the count of seconds since 1/1/2000 at the moment of the call, so one hour
        ' past that midnight gives "3600". The other two records embed its hash, so existing
        ' records stop matching after this runs, and callers set it before the other two.
        My.Settings.Machine_ID = CStr(DateDiff(DateInterval.Second, #1/1/2000#, Now()))
        My.Settings.Save()

        ' Passing False lets a caller make several changes and write the backup once, as the
        ' activation and first-run paths do through their final Set_Last_Opened_Data call.
        If SaveBackup Then
            Save_Backup_License_Data()
        End If
    End Sub

    Public Sub Set_Expiration_Data(ByVal Num_License_Days As Integer, Optional ByVal SaveBackup As Boolean = True)
        Dim ALicense_End_Date, ALicense_End_Date_Text As String
        Dim ALicense_End_Time As Date
        Dim DateText1, DateText2, DateText3 As String
        ALicense_End_Time = Now().AddDays(Num_License_Days)
        DateText2 = CStr(ALicense_End_Time.Month)
        DateText1 = CStr(ALicense_End_Time.Day)
        DateText3 = CStr(ALicense_End_Time.Year)
        ' The date is kept as month/day/year between # signs, so month 3 and day 5 give "#3/5/"
        ' plus the four-digit year and "#"; Get_Expiration_Date parses this same layout.
        ALicense_End_Date_Text = "#" & DateText2 & "/" & DateText1 & "/" & DateText3 & "#"

        ' The plain text is the Machine_ID hash, "@@@", then the date text, encrypted as one
        ' string with LicKeyCode; both getters rely on this order when they split it.
        My.Settings.Expiration_ID = EncryptionFunctions.StringEncrypt(EncryptionFunctions.GetHash(My.Settings.Machine_ID) & "@@@" & ALicense_End_Date_Text, LicKeyCode)
        My.Settings.Save()

        If SaveBackup Then
            Save_Backup_License_Data()
        End If
    End Sub

    Public Sub Set_Last_Opened_Data(ByVal Last_Open_Date As Date, Optional ByVal SaveBackup As Boolean = True)
        ' The time is kept as a Windows file time in decimal text, so Get_Last_Opened_DateTime can
        ' rebuild the full time of day and not only the date.
        My.Settings.Last_Opened_ID = EncryptionFunctions.StringEncrypt(EncryptionFunctions.GetHash(My.Settings.Machine_ID) & "@@@" & CStr(Last_Open_Date.ToFileTime()), LicKeyCode)
        My.Settings.Save()

        If SaveBackup Then
            Save_Backup_License_Data()
        End If
    End Sub

    Public Function Get_Expiration_Date() As Date
        Dim Expiration_ID_Decrypted_w_desc As String, Expiration_ID_Decrypted As String, Machine_ID_Decrepted As String
        Dim Expiration_ID_Split(), ADateStrA() As String
        Dim ExpirationDate As Date
        Dim ExprMonth, ExprDay, ExprYear As Integer

        ' If the decrypted text holds no "@@@", the split yields one part and reading part 1
        ' throws.
        Expiration_ID_Decrypted_w_desc = EncryptionFunctions.StringDecrypt(My.Settings.Expiration_ID, LicKeyCode)
        Expiration_ID_Split = Split(Expiration_ID_Decrypted_w_desc, "@@@")
        Machine_ID_Decrepted = Expiration_ID_Split(0)

        ADateStrA = Split(Expiration_ID_Split(1).Replace("#", ""), "/")
        ExprMonth = CInt(ADateStrA(0))
        ExprDay = CInt(ADateStrA(1))
        ExprYear = CInt(ADateStrA(2))

        ' A month above 12 can only be a day, so the two fields are swapped and day-first text
        ' such as "25/3/..." still parses as month 3, day 25.
        If ExprMonth > 12 Then
            Dim temp As Integer = ExprDay
            ExprDay = ExprMonth
            ExprMonth = temp
        End If

        ' Two-digit years are read as 2000-based, so 24 becomes 2024.
        If ExprYear < 2000 Then ExprYear = ExprYear + 2000

        ExpirationDate = New Date(ExprYear, ExprMonth, ExprDay)

        ' The record counts only when its hash matches the current Machine_ID. Otherwise 1/1/1111
        ' is returned, which makes the day count in Evaluate_License_Data negative and so reads as
        ' expired.
        If EncryptionFunctions.GetHash(My.Settings.Machine_ID) = Machine_ID_Decrepted Then
            Get_Expiration_Date = ExpirationDate
        Else
            Get_Expiration_Date = #1/1/1111#
        End If
    End Function

    Public Function Get_Last_Opened_DateTime() As Date
        Dim Last_Opened_ID_Decrypted_w_desc As String, Last_Opened_ID_Decrypted As String, Machine_ID_Decrepted As String
        Dim Last_Opened_ID_Split() As String
        Dim LastOpenDateTimeStr As String

        Last_Opened_ID_Decrypted_w_desc = EncryptionFunctions.StringDecrypt(My.Settings.Last_Opened_ID, LicKeyCode)
        Last_Opened_ID_Split = Split(Last_Opened_ID_Decrypted_w_desc, "@@@")
        Machine_ID_Decrepted = Last_Opened_ID_Split(0)

        ' The date is formatted to text and parsed back with CDate, so both steps use the current
        ' culture settings.
        LastOpenDateTimeStr = CStr(DateTime.FromFileTime(CLng(Last_Opened_ID_Split(1))))
        ' A mismatch returns 1/1/1111, which is never later than Now, so Evaluate_License_Data
        ' moves on to the expiration check.
        If EncryptionFunctions.GetHash(My.Settings.Machine_ID) = Machine_ID_Decrepted Then
            Get_Last_Opened_DateTime = CDate(LastOpenDateTimeStr)
        Else
            Get_Last_Opened_DateTime = #1/1/1111#
        End If
    End Function

    Public Function Create_Authorization_Request_Code() As String
        Dim Auth_Code As String
        Dim DaysNumText, Temp_DayNumText As String
        Dim Licence_End_Date As Date
        Dim NumDays As String
        ' The uppercased hash supplies the first 12 characters of the request code, in three
        ' groups of four.
        Dim Machine_Hash As String = EncryptionFunctions.GetHash(My.Settings.Machine_ID).ToUpper()

        Licence_End_Date = Get_Expiration_Date() 'Unencrypts the expiration date value in the settings.

        ' The days remaining, floored at 0, are written in hexadecimal. For example, 31 days gives
        ' "1f", which is padded below to "001F", while a past or mismatched expiration gives
        ' "0000".
        NumDays = System.Convert.ToString(Math.Max(DateDiff(DateInterval.Day, Now(), Licence_End_Date), 0L), 16)
        Auth_Code = ""
        ' Lengths 1 to 4 are zero-padded to four digits, and a five-digit value (65536 days or
        ' more) is capped at "FFFF".
        Select Case NumDays.Length
            Case 1
                Temp_DayNumText = "000" & NumDays
            Case 2
                Temp_DayNumText = "00" & NumDays
            Case 3
                Temp_DayNumText = "0" & NumDays
            Case 4
                Temp_DayNumText = NumDays
            Case 5
                Temp_DayNumText = "FFFF"
        End Select

        ' The result takes the form XXXX-XXXX-XXXX-DDDD: twelve hash characters followed by the
        ' four-digit day count.
        Auth_Code = Auth_Code & Machine_Hash.Substring(0, 4) & "-"
        Auth_Code = Auth_Code & Machine_Hash.Substring(4, 4) & "-"
        Auth_Code = Auth_Code & Machine_Hash.Substring(8, 4) & "-"
        Auth_Code = Auth_Code & Temp_DayNumText.ToUpper()
        Return Auth_Code
    End Function

    Public Function Process_License_Activation_Code(ByVal ActCode_w_Dashes As String) As String
        Dim ActCode As String
        Dim MachineID_First12Hash, LowerFoldedHash_NoNums, LicenseDayCode, TempStr As String
        Dim LicenseDayNum As Integer
        Dim NumberOfDaysSinceFirstOfYear As Integer
        ' Once the dashes are removed, the code needs at least 16 characters: 11 for the machine
        ' check, one mode letter and four hex digits of days. A shorter code makes Substring
        ' throw.
        ActCode = ActCode_w_Dashes.Replace("-", "")
        MachineID_First12Hash = EncryptionFunctions.GetHash(My.Settings.Machine_ID)
        ' The expected prefix is the first 11 characters of the hash of the first 12 characters of
        ' the Machine_ID hash, which ties a code to the current Machine_ID.
        LowerFoldedHash_NoNums = EncryptionFunctions.GetHash(MachineID_First12Hash.Substring(0, 12)).Substring(0, 11)

        LicenseDayCode = ActCode.Substring(0, 11)
        TempStr = ActCode.Substring(11, 1)
        ' The four characters are read as hexadecimal, so "001F" gives 31; non-hex text makes
        ' Convert throw.
        LicenseDayNum = Convert.ToInt32(ActCode.Substring(12, 4), 16)

        If LicenseDayCode <> LowerFoldedHash_NoNums Then
            Process_License_Activation_Code = "INVALID MACHINE ID"
        ElseIf LicenseDayNum < 1 Then
            Process_License_Activation_Code = "INVALID NUMBER OF DAYS"
        Else
            ' "A" only reports "RESET" and stores nothing, "F" grants 365000 days, and any other
            ' letter grants the decoded day count. Both granting paths return the count minus one
            ' as text.
            Select Case TempStr
                Case "A"
                    Process_License_Activation_Code = "RESET"
                Case "F"
                    NumberOfDaysSinceFirstOfYear = 365000
                    ' Machine_ID is renewed first because both encrypted records hash it. Only the
                    ' last call writes the backup, so the file is rewritten once, holding all
                    ' three new values.
                    Call Set_Machine_ID_Data(False)
                    Call Set_Expiration_Data(NumberOfDaysSinceFirstOfYear, False)
                    Call Set_Last_Opened_Data(Now()) '  <----- SAVE BACKUP FILE
                    Process_License_Activation_Code = CStr(NumberOfDaysSinceFirstOfYear - 1)
                Case Else
                    NumberOfDaysSinceFirstOfYear = LicenseDayNum
                    Call Set_Machine_ID_Data(False)
                    Call Set_Expiration_Data(NumberOfDaysSinceFirstOfYear, False)
                    Call Set_Last_Opened_Data(Now()) '  <----- SAVE BACKUP FILE
                    Process_License_Activation_Code = CStr(NumberOfDaysSinceFirstOfYear - 1)
            End Select
        End If
    End Function

    ''' <summary>
    ''' The three values are written as length-prefixed strings in the order Machine_ID,
    ''' Expiration_ID, Last_Opened_ID, which Load_Backup_License_Data reads back in the same order.
    ''' FileMode.Create replaces any earlier file.
    ''' </summary>
    Public Sub Save_Backup_License_Data()
        Using fs As New FileStream(LicBackupPathName, FileMode.Create)
            Using bw As New BinaryWriter(fs)
                bw.Write(My.Settings.Machine_ID)
                bw.Write(My.Settings.Expiration_ID)
                bw.Write(My.Settings.Last_Opened_ID)
            End Using
        End Using
    End Sub

    Public Function Load_Backup_License_Data() As String
        ' Any failure, such as a missing or truncated file, reports "NO DATA". After a partial
        ' read, the values already assigned stay in memory, but Save is not reached.
        Try
            Using fs As New FileStream(LicBackupPathName, FileMode.Open)
                Using br As New BinaryReader(fs)
                    My.Settings.Machine_ID = br.ReadString
                    My.Settings.Expiration_ID = br.ReadString
                    My.Settings.Last_Opened_ID = br.ReadString
                    My.Settings.Save()
                End Using
            End Using
            Load_Backup_License_Data = "OK"
        Catch e As Exception
            Load_Backup_License_Data = "NO DATA"
        End Try
    End Function

    Public Function Evaluate_License_Data() As String

        Dim MachineID_Status As String
        Dim BackupDataExistsFlag As Boolean
        Dim LastOpenDateTime As Date
        Dim ExpirationDate As Date
        Dim Expiration_Days As Integer
        Dim Loop_Control As Boolean

        BackupDataExistsFlag = False
        Loop_Control = False

        ' After a first pass with empty or "RESET" settings, the next pass either reads the values
        ' restored from the backup or, when none was found, starts a trial.
        Do Until Loop_Control = True
            If Not BackupDataExistsFlag Then
                MachineID_Status = My.Settings.Machine_ID
                Select Case Trim(MachineID_Status)
                    Case "RESET", "" 'The setting value was reset to it original, empty value.
                        Dim Load_Status As String
                        Load_Status = Load_Backup_License_Data()

                        If Load_Status = "NO DATA" Then
                            'If no backup license data is present, then the program is in its original, unlicensed, and state on startup. 
                            BackupDataExistsFlag = True
                        End If
                    Case Else
                        LastOpenDateTime = Get_Last_Opened_DateTime()
                        ' A mismatched record yields 1/1/1111 and so never trips this check.
                        If LastOpenDateTime > Now() Then
                            ' Is the sysetm clock set before the last_opened date? If so exit, setting off the license timer.
                            Return ("SYSTEM CLOCK SET BACK")
                        Else
                            ExpirationDate = Get_Expiration_Date()
                            ' DateDiff counts day boundaries from now to the expiration date, so
                            ' an expiration tomorrow gives 1, and today or earlier gives 0 or
                            ' less, which counts as expired.
                            Expiration_Days = CInt(DateDiff(DateInterval.Day, Now(), ExpirationDate))
                            If Expiration_Days > 0 Then
                                Return (CStr(Expiration_Days))
                            Else
                                ' On expiry the last-opened time is refreshed and the backup
                                ' rewritten, so a clock set back on a later start is still
                                ' detected.
                                Set_Last_Opened_Data(Now())
                                Return ("LICENSE EXPIRED")
                            End If
                        End If

                End Select
            Else
                ' On a first run with no backup, a new Machine_ID, 31 days and the current time
                ' are stored, and only the last call writes the backup file.
                Set_Machine_ID_Data(False)
                Set_Expiration_Data(31, False)
                Set_Last_Opened_Data(Now())
                Return ("31")
            End If
        Loop

        Return ("-1")
    End Function

    Public Sub Reset_CNCPS_License()

        ' "RESET" is one of the two values Evaluate_License_Data treats as unlicensed. Deleting
        ' the backup makes its load fail, so the next evaluation starts a new 31-day period.
        My.Settings.Machine_ID = "RESET"
        My.Settings.Expiration_ID = "RESET"
        My.Settings.Last_Opened_ID = "RESET"
        My.Settings.Save()

        My.Computer.FileSystem.DeleteFile(LicBackupPathName)
    End Sub

    ''' <summary>
    ''' Decides whether this copy is the teaching version. This build carries no teaching-licence
    ''' data, so no file, setting or date can turn it on: TeachingVersion stays False and the full
    ''' licence check in frmMain_Load always runs.
    ''' </summary>
    Public Sub Check_For_Teaching_Version()
        CNCPS_Main.TeachingVersion = False
    End Sub


End Module
