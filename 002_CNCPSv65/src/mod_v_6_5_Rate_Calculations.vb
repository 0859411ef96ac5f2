' Computes a digestion rate named kd from dNDF measurements, either with a closed-form expression
' or by running an optimisation in an external Vensim model through vendlx32.dll. The forage and
' concentrate wrappers turn percent digested into fraction remaining and add a zero-hour point of
' 1 and a 500-hour point equal to the smallest measured fraction. Compute_CHO_B3_kd_Vensim writes
' these points to two data files and loads the model from the application directory. It then runs
' the optimisation and reads kd from the run output, returning it times 100, or -1 when a step
' fails.
Imports System.IO


Module mod_v_6_5_Rate_Calculations


    ' It is not intended to be used as operational code.
    ' It is here to provide experience using the rate calculation code in 
    ' the CNCPS v6.5 environment.

#Region "Vensim Rate Calculation Structures"
    ' This following code is from the Vensim Rate Calculator project.


    Private Declare Function vensim_be_quiet Lib "vendlx32.dll" (ByVal quietflag As Long) As Long
    Private Declare Function vensim_check_status Lib "vendlx32.dll" () As Long
    Private Declare Function vensim_command Lib "vendlx32.dll" (ByVal Vcommand As String) As Long
    Private Declare Function vensim_continue_simulation Lib "vendlx32.dll" (ByVal number_time_step As Long) As Long
    Private Declare Function vensim_finish_simulation Lib "vendlx32.dll" () As Long
    Private Declare Function vensim_get_data Lib "vendlx32.dll" (ByVal filename As String, ByVal varname As String, ByVal timename As String, _
                                    ByRef varvals As Single, _
                                    ByRef timevals As Single, ByVal maxpoints As Integer) As Long
    Private Declare Function vensim_get_dpval Lib "vendlx32.dll" (ByVal varname As String, ByVal varval As Double) As Long
    Private Declare Function vensim_get_dpvecvals Lib "vendlx32.dll" (ByVal vecoff As Long, ByVal varvals As Double, ByVal veclen As Long) As Long
    Private Declare Function vensim_get_info Lib "vendlx32.dll" (ByVal infowanted As Long, ByVal buf As String, ByVal maxbuflen As Long) As Long
    Private Declare Function vensim_get_sens_at_time Lib "vendlx32.dll" (ByVal filename As String, ByVal varname As String, ByVal timename As String, ByVal attime As Single, _
                                         ByVal vals As Single, ByVal maxpoint As Long) As Long
    Private Declare Function vensim_get_substring Lib "vendlx32.dll" (ByVal fullstring As String, ByVal frompos As Long, ByVal buf As String, ByVal maxbuflen As Long) As Long
    Private Declare Function vensim_get_val Lib "vendlx32.dll" (ByVal varname As String, ByVal varval As Single) As Integer
    Private Declare Function vensim_get_varattrib Lib "vendlx32.dll" (ByVal varname As String, ByVal attrib As Long, ByVal buf As String, ByVal maxbuflen As Long) As Long
    Private Declare Function vensim_get_varnames Lib "vendlx32.dll" (ByVal filter As String, ByVal vartype As Long, ByVal buf As String, ByVal maxbuflen As Long) As Long
    Private Declare Function vensim_get_varoff Lib "vendlx32.dll" (ByVal varname As String) As Long
    Private Declare Function vensim_get_vecvals Lib "vendlx32.dll" (ByVal vecoff As Long, ByVal varvals As Single, ByVal nelm As Long) As Long
    Private Declare Function vensim_set_parent_window Lib "vendlx32.dll" (ByVal vwidnow As IntPtr, ByVal r1 As Integer, ByVal r2 As Integer) As Integer
    Private Declare Function vensim_show_sketch Lib "vendlx32.dll" (ByVal viewnum As Long, ByVal wantscroll As Long, ByVal zoompercent As Long, ByVal Vwindow As Long) As Long
    Private Declare Function vensim_start_simulation Lib "vendlx32.dll" (ByVal loadfirst As Integer, ByVal game As Long, ByVal overwrite As Long) As Long
    Private Declare Function vensim_tool_command Lib "vendlx32.dll" (ByVal Vcommand As String, ByVal Vwindow As Long, ByVal iswip As Long) As Long


    Public Function Compute_CHO_B3_kd(ByVal Lignin As Single, ByVal dNDF_x As Single, ByVal In_Vitro_Hrs As Single) As Single
        Dim Lag1r As Single
        Dim iNDF As Single
        Dim part1 As Single

        Lag1r = My.Settings.dNDF_x_Lag
        ' iNDF is 2.4 times lignin, taken as a fraction, so lignin 5 gives 0.12.
        iNDF = Lignin * 2.4 / 100

        ' part1 is the share of the potentially digestible fibre still left at the in vitro time;
        ' dNDF 50 with iNDF 0.12 gives (1 - 0.5 - 0.12)/0.88, about 0.432.
        part1 = (1 - (dNDF_x / 100) - iNDF) / (1 - iNDF)
        ' exp(-|ln a - ln b|) equals the smaller of a/b and b/a, with a = -ln(part1) and b = hours
        ' minus lag. For part1 0.432, 30 hours and a lag of 6, a is about 0.839 and b is 24,
        ' giving about 3.5. A part1 outside 0 to 1, or hours not above the lag, leaves the
        ' logarithms undefined.
        Compute_CHO_B3_kd = CSng(1 / Math.Exp(Math.Abs(Math.Log(-Math.Log(part1)) - Math.Log(In_Vitro_Hrs - Lag1r))) * 100)
    End Function
    Public Function Compute_CHO_B3_kd_Vensim_Forage(ByVal dNDF_30HR As Single, ByVal dNDF_120HR As Single, ByVal dNDF_240HR As Single) As Single
        Dim Vensim_Hours, Vensim_dNDFs As New List(Of Single)
        Dim dNDF_500HR As Single


        ' Percent digested becomes fraction remaining, so 45 becomes 0.55.
        dNDF_30HR = 1 - (dNDF_30HR / 100)
        dNDF_120HR = 1 - (dNDF_120HR / 100)
        dNDF_240HR = 1 - (dNDF_240HR / 100)

        ' The smallest remaining fraction fills the 500-hour point. Because
        ' Compute_CHO_B3_kd_Vensim takes the last list element for iNDF_1r.dat, this value also
        ' becomes the iNDF input.
        dNDF_500HR = Math.Min(dNDF_30HR, Math.Min(dNDF_120HR, dNDF_240HR))

        ' The hour and fraction lists are paired by index, and the zero-hour point is 1, meaning
        ' all fibre is still present.
        Vensim_Hours.Add(0)
        Vensim_Hours.Add(30)
        Vensim_Hours.Add(120)
        Vensim_Hours.Add(240)
        Vensim_Hours.Add(500)

        Vensim_dNDFs.Add(1)
        Vensim_dNDFs.Add(dNDF_30HR)
        Vensim_dNDFs.Add(dNDF_120HR)
        Vensim_dNDFs.Add(dNDF_240HR)
        Vensim_dNDFs.Add(dNDF_500HR)

        Compute_CHO_B3_kd_Vensim_Forage = CSng(Compute_CHO_B3_kd_Vensim(Vensim_Hours, Vensim_dNDFs))
    End Function
    Public Function Compute_CHO_B3_kd_Vensim_Conc(ByVal dNDF_12HR As Single, ByVal dNDF_72HR As Single, ByVal dNDF_120HR As Single) As Single
        Dim Vensim_Hours, Vensim_dNDFs As New List(Of Single)
        Dim dNDF_240HR As Single


        dNDF_12HR = 1 - (dNDF_12HR / 100)
        dNDF_72HR = 1 - (dNDF_72HR / 100)
        dNDF_120HR = 1 - (dNDF_120HR / 100)

        ' This uses the same scheme at 12, 72 and 120 hours; the smallest fraction is kept in
        ' dNDF_240HR but is placed at hour 500.
        dNDF_240HR = Math.Min(dNDF_12HR, Math.Min(dNDF_72HR, dNDF_120HR))

        Vensim_Hours.Add(0)
        Vensim_Hours.Add(12)
        Vensim_Hours.Add(72)
        Vensim_Hours.Add(120)
        Vensim_Hours.Add(500)

        Vensim_dNDFs.Add(1)
        Vensim_dNDFs.Add(dNDF_12HR)
        Vensim_dNDFs.Add(dNDF_72HR)
        Vensim_dNDFs.Add(dNDF_120HR)
        Vensim_dNDFs.Add(dNDF_240HR)

        Compute_CHO_B3_kd_Vensim_Conc = CSng(Compute_CHO_B3_kd_Vensim(Vensim_Hours, Vensim_dNDFs))
    End Function
    ''' <summary>
    ''' The return type is Object so that both the Single result and the Integer -1 can come back;
    ''' both wrappers convert it with CSng.
    ''' </summary>
    Public Function Compute_CHO_B3_kd_Vensim(ByVal Hours As List(Of Single), ByVal dNDFs As List(Of Single)) As Object
        Dim Vensim_Experimental_Data_fname As String = "dNDF_Values.dat"
        Dim Vensim_Experimental_Data As String = ""
        Dim Vensim_iNDF_fname As String = "iNDF_1r.dat"
        Dim Vensim_iNDF As String = ""
        Dim kd_result As Single

        Dim Vensim_Reg_Code1 As Integer = 0
        Dim Vensim_Reg_Code2 As Integer = 0
        Dim lag As Single
        Dim ret As Long = vensim_set_parent_window(IntPtr.Zero, Vensim_Reg_Code1, Vensim_Reg_Code2)

        Dim RC_FileName As String
        Dim VOC_FileName As String
        Dim VPD_FileName As String
        Dim VDF_FileName As String
        Dim i As Integer
        Dim iNDF As Single

        Dim CmnCmd As String


        Dim vecvals(500) As Single
        Dim timevals(500) As Single
        Dim vecCnt As Long

        'Build Vensim Vensim_Experimental_Data
        If Hours.Count > 0 Then
            Vensim_iNDF &= dNDFs.Item(dNDFs.Count - 1)

            Using fs As New FileStream(Vensim_Experimental_Data_fname, FileMode.Create)
                Using model_file As New StreamWriter(fs, System.Text.Encoding.UTF8)
                    For i = 0 To Hours.Count - 1
                        ' Each line holds the hour as a whole number, a tab, and the fraction to
                        ' three decimals, for example "30", a tab, then "0.550".
                        model_file.WriteLine(Format(Hours.Item(i), "0") & vbTab & Format(dNDFs.Item(i), "0.000"))
                    Next
                End Using
            End Using

            Using fs As New FileStream(Vensim_iNDF_fname, FileMode.Create)
                Using model_file As New StreamWriter(fs, System.Text.Encoding.UTF8)
                    ' This file holds only the last fraction in the list, for example "0.420".
                    model_file.WriteLine(Format(dNDFs.Item(dNDFs.Count - 1), "0.000"))
                End Using
            End Using
        End If

        RC_FileName = My.Application.Info.DirectoryPath & "\" & "Velbedor Rate Calculator.vmf"
        VOC_FileName = My.Application.Info.DirectoryPath & "\" & "Opt Setting 1 rate.voc"
        VPD_FileName = My.Application.Info.DirectoryPath & "\" & "Opt Setting 1 rate.vpd"
        VDF_FileName = My.Application.Info.DirectoryPath & "\" & "Ratecalc1.vdf"

        'Open Velbedor Rate Calculator and run Optimization
        CmnCmd = "SPECIAL>LOADMODEL|" & RC_FileName
        ' The load result is not checked. Each command after quiet mode counts a return of 0 as
        ' failure and gives -1, as does any exception it throws.
        ret = vensim_command(CmnCmd)
        ret = vensim_be_quiet(1)
        ' A failed command or a missing output returns -1, the kd form's mark for no result.
        Try
            CmnCmd = "SIMULATE>OPTPARM|" & VOC_FileName
            ret = vensim_command(CmnCmd)
            If ret = 0 Then Return -1
        Catch ex As Exception
            Return -1
        End Try
        Try
            CmnCmd = "SIMULATE>PAYOFF|" & VPD_FileName
            ret = vensim_command(CmnCmd)
            If ret = 0 Then Return -1
        Catch ex As Exception
            Return -1
        End Try

        Try
            CmnCmd = "SIMULATE>RUNNAME|" & VDF_FileName
            ret = vensim_command(CmnCmd)
            If ret = 0 Then Return -1
        Catch ex As Exception
            Return -1
        End Try
        Try
            CmnCmd = "SPECIAL>CLEARRUNS|"
            ret = vensim_command(CmnCmd)
            If ret = 0 Then Return -1
        Catch ex As Exception
            Return -1
        End Try

        Try
            ' The optimisation runs with the control, payoff and run name files set by the
            ' commands above, in that order.
            CmnCmd = "MENU>RUN_OPTIMIZE|O"
            ret = vensim_command(CmnCmd)
            If ret = 0 Then Return -1
        Catch ex As Exception
            Return -1
        End Try

        'Get Outputs
        Try
            CmnCmd = "Lag 1r"
            ' vecvals(1) and timevals(1) are passed ByRef as the start of buffers for up to 100
            ' points, which fit within the 501-element arrays, and only the first value is read
            ' for each variable. A failure on this read is ignored, unlike the two reads below.
            vecCnt = vensim_get_data(VDF_FileName, CmnCmd, "time", vecvals(1), timevals(1), 100)
        Catch ex As Exception
        End Try
        lag = vecvals(1)

        CmnCmd = "iNDF 1r"
        vecCnt = vensim_get_data(VDF_FileName, CmnCmd, "time", vecvals(1), timevals(1), 100)
        ' No points back for iNDF or kd means the run produced no usable output, so -1 is
        ' returned.
        If vecCnt <= 0 Then Return -1
        iNDF = vecvals(1)

        CmnCmd = "kd"
        vecCnt = vensim_get_data(VDF_FileName, CmnCmd, "time", vecvals(1), timevals(1), 100)
        If vecCnt <= 0 Then Return -1
        kd_result = vecvals(1)
        ' kd is scaled by 100, matching the scale that Compute_CHO_B3_kd returns.
        Return kd_result * 100
    End Function

#End Region ' Vensim Rate Calculation Structures

End Module
