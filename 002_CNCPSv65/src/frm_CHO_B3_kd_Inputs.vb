Public Class frm_CHO_B3_kd_Inputs
    ''' <summary>
    ''' Working copy of the feed, a new clsFeed built from the one passed to the constructor. SetUp
    ''' reads its stored inputs and may overwrite its dNDF_In_Vitro_Hours, and Compute_Ouptuts reads
    ''' its Lignin, Forage and CHO_C.
    ''' </summary>
    Public Fd As CNCPS_Class_Library.clsFeed

    ''' <summary>
    ''' Selects the mode. False takes one dNDF-x value with its incubation hours; True takes three
    ''' timed readings.
    ''' </summary>
    Public uNDF_For_CHO_C As Boolean
    ''' <summary>
    ''' These hold the last values Compute_Ouptuts read from the input boxes. Only the fields of the
    ''' current mode are refreshed; the others keep earlier values.
    ''' </summary>
    Public dNDF_x As Single
    Public dNDF_In_Vitro_Hours As Single

    Public dNDF_12HR As Single
    Public dNDF_30HR As Single

    Public dNDF_72HR As Single

    Public dNDF_120HR As Single
    Public dNDF_240HR As Single

    ''' <summary>
    ''' Results for the caller. A value of -1 means the result was never computed or the inputs were
    ''' out of range, and the output box then keeps its old number.
    ''' </summary>
    Public CHO_C As Single = -1
    Public CHO_B3_kd As Single = -1

    ''' <summary>
    ''' Raised only by OK, before the form closes, so handlers should read CHO_C, CHO_B3_kd and the
    ''' input fields then. Cancel closes the form without raising it.
    ''' </summary>
    Public Event CHO_B3_kd_Inputs_Set As EventHandler

    ''' <summary>
    ''' True while controls are changed from code, so the CheckedChanged and ValueChanged handlers
    ''' return early instead of recomputing midway or flipping the mode.
    ''' </summary>
    Private SettingUp As Boolean
    ''' <summary>
    ''' SetUp must run after InitializeComponent because it writes to the designer's controls.
    ''' </summary>
    Public Sub New(Fd As CNCPS_Class_Library.clsFeed)
        MyBase.New()
        InitializeComponent() 'Initialize the form controls
        Me.Fd = New CNCPS_Class_Library.clsFeed(Fd)
        SetUp()
    End Sub

    Public Sub SetUp()

        SettingUp = True

        uNDF_For_CHO_C = Fd.uNDF_For_CHO_C
        ' This is set while SettingUp is True, so the CheckedChanged handler does not toggle
        ' uNDF_For_CHO_C back.
        chkUse_uNDF_for_CHO_C.Checked = uNDF_For_CHO_C

        If uNDF_For_CHO_C = False Then
            lbl_Input_1.Text = "dNDF-x (%NDF)"
            lbl_Input_2.Text = "dNDF In-Vitro Hours"
            lbl_Input_3.Text = ""
            lbl_Input_3.Visible = False

            nud_Input_1.DecimalPlaces = 1
            nud_Input_1.Minimum = 0
            nud_Input_1.Maximum = 100
            nud_Input_1.Value = Fd.dNDF_x
            nud_Input_2.DecimalPlaces = 0
            ' A stored value below 1 would fall under the box's Minimum of 1, so it is replaced
            ' with 24; for example, 0 becomes 24.
            If Fd.dNDF_In_Vitro_Hours < 1 Then
                Fd.dNDF_In_Vitro_Hours = 24
            End If
            nud_Input_2.Minimum = 1
            nud_Input_2.Maximum = 300
            nud_Input_2.Value = Fd.dNDF_In_Vitro_Hours
            nud_Input_2.Increment = 1

            nud_Input_3.Visible = False

            ' The outputs start from the feed's stored values; Compute_Ouptuts at the end of SetUp
            ' overwrites whichever it can compute.
            nud_CHO_C.Value = Fd.CHO_C

            nud_CHO_B3_kd.Value = Fd.CHO_B3_kd

        Else
            ' Forage feeds use readings at 30, 120 and 240 hours, and other feeds use readings at
            ' 12, 72 and 120 hours. In both cases the box order is the time order.
            If Fd.Forage > 0 Then
                lbl_Input_1.Text = "dNDF Disappeared - 30 HR (%NDF)"
                lbl_Input_2.Text = "dNDF Disappeared - 120 HR (%NDF)"
                lbl_Input_3.Text = "dNDF Disappeared - 240 HR (%NDF)"
                lbl_Input_3.Visible = True

                nud_Input_1.DecimalPlaces = 1
                nud_Input_1.Minimum = 0
                nud_Input_1.Maximum = 100
                nud_Input_1.Value = Fd.dNDF_30HR

                nud_Input_2.DecimalPlaces = 1
                ' Each later box's Minimum is set from the earlier box's value before its own
                ' Value is assigned, so the stored readings are expected not to fall with time.
                nud_Input_2.Minimum = nud_Input_1.Value
                nud_Input_2.Maximum = 100
                nud_Input_2.Value = Fd.dNDF_120HR
                nud_Input_2.Increment = 0.1

                nud_Input_3.DecimalPlaces = 1
                nud_Input_3.Minimum = nud_Input_2.Value
                nud_Input_3.Maximum = 100
                nud_Input_3.Value = Fd.dNDF_240HR
                nud_Input_3.Visible = True

            Else
                lbl_Input_1.Text = "dNDF Disappeared - 12 HR (%NDF)"
                lbl_Input_2.Text = "dNDF Disappeared - 72 HR (%NDF)"
                lbl_Input_3.Text = "dNDF Disappeared - 120 HR (%NDF)"
                lbl_Input_3.Visible = True

                nud_Input_1.DecimalPlaces = 1
                nud_Input_1.Minimum = 0
                nud_Input_1.Maximum = 100
                nud_Input_1.Value = Fd.dNDF_12HR

                nud_Input_2.DecimalPlaces = 1
                nud_Input_2.Minimum = nud_Input_1.Value
                nud_Input_2.Maximum = 100
                nud_Input_2.Value = Fd.dNDF_72HR
                nud_Input_2.Increment = 0.1

                nud_Input_3.DecimalPlaces = 1
                nud_Input_3.Minimum = nud_Input_2.Value
                nud_Input_3.Maximum = 100
                nud_Input_3.Value = Fd.dNDF_120HR
                nud_Input_3.Visible = True
            End If
        End If

        lbl_CHO_C.Text = "CHO-C"
        lbl_CHO_B3_kd.Text = "CHO-B3 kd (%/hr)"

        btnOK.Text = "OK"
        btnCancel.Text = "Cancel"

        ' Fills the output boxes while SettingUp is still True, so the value changes it makes
        ' trigger no handlers.
        Compute_Ouptuts()
        SettingUp = False
    End Sub

    Public Sub Compute_Ouptuts()

        ' Reads the mode from the check box rather than from the field.
        uNDF_For_CHO_C = chkUse_uNDF_for_CHO_C.Checked
        If uNDF_For_CHO_C = False Then
            dNDF_x = nud_Input_1.Value
            dNDF_In_Vitro_Hours = nud_Input_2.Value
            ' Both conditions are evaluated. If either fails, kd becomes -1; for example, dNDF_x =
            ' 0 gives -1 and the kd box keeps its previous value.
            If dNDF_x >= 0.01 And dNDF_In_Vitro_Hours >= 1 Then
                CHO_B3_kd = Compute_CHO_B3_kd(Fd.Lignin, dNDF_x, dNDF_In_Vitro_Hours)
            Else
                CHO_B3_kd = -1.0
            End If
            ' In this mode CHO-C is not derived and stays at the feed's stored value.
            CHO_C = Fd.CHO_C
        Else
            If Fd.Forage > 0 Then
                dNDF_30HR = nud_Input_1.Value
                dNDF_120HR = nud_Input_2.Value
                dNDF_240HR = nud_Input_3.Value

                ' Vensim Version assumes dNDF_240 HR = ADICP.
                ' This however makes uNDF = 0 and thus NDF = NDICP if lignin = 0
                ' Thus we need CHO-C to be greater than 0, which is captured here.
                CHO_C = 100.0F - dNDF_240HR

                CHO_B3_kd = Compute_CHO_B3_kd_Vensim_Forage(dNDF_30HR, dNDF_120HR, dNDF_240HR)
            Else
                dNDF_12HR = nud_Input_1.Value
                dNDF_72HR = nud_Input_2.Value
                dNDF_120HR = nud_Input_3.Value
                ' The indigestible share is whatever has not disappeared by the last reading; for
                ' example, 72.5 at 120 hours gives CHO_C = 27.5.
                CHO_C = 100.0F - dNDF_120HR
                CHO_B3_kd = Compute_CHO_B3_kd_Vensim_Conc(dNDF_12HR, dNDF_72HR, dNDF_120HR)
            End If
        End If


        ' Negative results are the -1 marker and are not shown.
        If CHO_C >= 0.0 Then
            nud_CHO_C.Value = CHO_C
        End If
        If CHO_B3_kd >= 0.0 Then
            nud_CHO_B3_kd.Value = CHO_B3_kd
        End If

    End Sub
    Private Sub chkUse_uNDF_for_CHO_C_CheckedChanged(sender As Object, e As EventArgs) Handles chkUse_uNDF_for_CHO_C.CheckedChanged
        If SettingUp = True Then
            Exit Sub
        End If

        ' Flips the field instead of reading Checked. SetUp keeps the field and the box equal, so
        ' the flip matches the new check state.
        If uNDF_For_CHO_C = True Then
            uNDF_For_CHO_C = False
        Else
            uNDF_For_CHO_C = True
        End If


        If uNDF_For_CHO_C = False Then
            lbl_Input_1.Text = "dNDF-x (%NDF)"
            lbl_Input_2.Text = "dNDF In-Vitro Hours"
            lbl_Input_3.Text = ""
            lbl_Input_3.Visible = False

            nud_Input_1.DecimalPlaces = 1
            nud_Input_1.Minimum = 0
            nud_Input_1.Maximum = 100
            nud_Input_1.Value = Fd.dNDF_x
            nud_Input_2.DecimalPlaces = 0
            nud_Input_2.Minimum = 1
            nud_Input_2.Maximum = 300
            ' Unlike SetUp, a stored value below 1 is raised to 1 here, not 24.
            If Fd.dNDF_In_Vitro_Hours < 1 Then
                Fd.dNDF_In_Vitro_Hours = 1
            End If
            nud_Input_2.Value = Fd.dNDF_In_Vitro_Hours
            nud_Input_2.Increment = 1

            nud_Input_3.Visible = False

            ' Selects the first 10 characters of the box text so a typed value replaces it.
            nud_Input_1.Select(0, 10)
        Else
            If Fd.Forage > 0 Then
                lbl_Input_1.Text = "dNDF Disappeared - 30 HR (%NDF)"
                lbl_Input_2.Text = "dNDF Disappeared - 120 HR (%NDF)"
                lbl_Input_3.Text = "dNDF Disappeared - 240 HR (%NDF)"
                lbl_Input_3.Visible = True

                nud_Input_1.DecimalPlaces = 1
                nud_Input_1.Minimum = 0
                nud_Input_1.Maximum = 100
                nud_Input_1.Value = Fd.dNDF_30HR

                nud_Input_2.DecimalPlaces = 1
                nud_Input_2.Minimum = nud_Input_1.Value
                nud_Input_2.Maximum = 100
                nud_Input_2.Value = Fd.dNDF_120HR
                nud_Input_2.Increment = 0.1

                nud_Input_3.DecimalPlaces = 1
                nud_Input_3.Minimum = nud_Input_2.Value
                nud_Input_3.Maximum = 100
                nud_Input_3.Value = Fd.dNDF_240HR
                nud_Input_3.Visible = True
            Else
                lbl_Input_1.Text = "dNDF Disappeared - 12 HR (%NDF)"
                lbl_Input_2.Text = "dNDF Disappeared - 72 HR (%NDF)"
                lbl_Input_3.Text = "dNDF Disappeared - 120 HR (%NDF)"
                lbl_Input_3.Visible = True

                nud_Input_1.DecimalPlaces = 1
                nud_Input_1.Minimum = 0
                nud_Input_1.Maximum = 100
                nud_Input_1.Value = Fd.dNDF_12HR

                nud_Input_2.DecimalPlaces = 1
                nud_Input_2.Minimum = nud_Input_1.Value
                nud_Input_2.Maximum = 100
                nud_Input_2.Value = Fd.dNDF_72HR
                nud_Input_2.Increment = 0.1

                nud_Input_3.DecimalPlaces = 1
                nud_Input_3.Minimum = nud_Input_2.Value
                nud_Input_3.Maximum = 100
                nud_Input_3.Value = Fd.dNDF_120HR
                nud_Input_3.Visible = True
            End If
            nud_Input_1.Select(0, 10)
        End If

        ' SettingUp is False here, so the Value assignments above may already have run
        ' Compute_Ouptuts through the ValueChanged handlers. This final call makes the outputs
        ' match the finished state.
        Compute_Ouptuts()
    End Sub

    ''' <summary>
    ''' Entering any input box selects its text so typing overwrites it rather than appending to it.
    ''' </summary>
    Private Sub nud_Input_1_Enter(sender As Object, e As EventArgs) Handles nud_Input_1.Enter
        nud_Input_1.Select(0, 10)
    End Sub

    Private Sub nud_Input_2_Enter(sender As Object, e As EventArgs) Handles nud_Input_2.Enter
        nud_Input_2.Select(0, 10)
    End Sub

    Private Sub nud_Input_3_Enter(sender As Object, e As EventArgs) Handles nud_Input_3.Enter
        nud_Input_3.Select(0, 10)
    End Sub
    Private Sub nud_Inputs_1_ValueChanged(sender As Object, e As EventArgs) Handles nud_Input_1.ValueChanged
        If SettingUp = True Then Exit Sub
        ' Only the three-reading mode chains the boxes. Raising a box's Minimum above its Value
        ' lifts the Value to the new Minimum; for example, readings 30, 35, 50 with the first
        ' raised to 40 become 40, 40, 50.
        If uNDF_For_CHO_C = True Then
            ' The guard stops the handlers of boxes 2 and 3 from recomputing while their Minimum
            ' moves. The single call below then uses the final values.
            SettingUp = True
            nud_Input_2.Minimum = nud_Input_1.Value
            nud_Input_3.Minimum = nud_Input_2.Value
            SettingUp = False
        End If
        Compute_Ouptuts()
    End Sub

    Private Sub nud_Inputs_2_ValueChanged(sender As Object, e As EventArgs) Handles nud_Input_2.ValueChanged
        If SettingUp = True Then Exit Sub
        If uNDF_For_CHO_C = True Then
            SettingUp = True
            nud_Input_3.Minimum = nud_Input_2.Value
            SettingUp = False
        End If
        Compute_Ouptuts()
    End Sub

    ''' <summary>
    ''' The last box bounds no other box, so it only recomputes.
    ''' </summary>
    Private Sub nud_Inputs_3_ValueChanged(sender As Object, e As EventArgs) Handles nud_Input_3.ValueChanged
        If SettingUp = True Then Exit Sub
        Compute_Ouptuts()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The event is raised first so handlers can read the fields while the form is still open.
        RaiseEvent CHO_B3_kd_Inputs_Set(Me, EventArgs.Empty)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
