<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_CHO_B3_kd_Inputs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tlpCHO_B3_kd_Calculation = New System.Windows.Forms.TableLayoutPanel()
        Me.nud_CHO_B3_kd = New System.Windows.Forms.NumericUpDown()
        Me.nud_CHO_C = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CHO_B3_kd = New System.Windows.Forms.Label()
        Me.lbl_CHO_C = New System.Windows.Forms.Label()
        Me.lbl_Input_3 = New System.Windows.Forms.Label()
        Me.lbl_Input_2 = New System.Windows.Forms.Label()
        Me.lbl_Input_1 = New System.Windows.Forms.Label()
        Me.nud_Input_1 = New System.Windows.Forms.NumericUpDown()
        Me.nud_Input_2 = New System.Windows.Forms.NumericUpDown()
        Me.nud_Input_3 = New System.Windows.Forms.NumericUpDown()
        Me.tlpUpper = New System.Windows.Forms.TableLayoutPanel()
        Me.chkUse_uNDF_for_CHO_C = New System.Windows.Forms.CheckBox()
        Me.tlpLower = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tlpCHO_B3_kd_Calculation.SuspendLayout()
        CType(Me.nud_CHO_B3_kd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_CHO_C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_Input_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_Input_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_Input_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpUpper.SuspendLayout()
        Me.tlpLower.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpCHO_B3_kd_Calculation
        '
        Me.tlpCHO_B3_kd_Calculation.ColumnCount = 5
        Me.tlpCHO_B3_kd_Calculation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpCHO_B3_kd_Calculation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpCHO_B3_kd_Calculation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpCHO_B3_kd_Calculation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpCHO_B3_kd_Calculation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.nud_CHO_B3_kd, 2, 9)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.nud_CHO_C, 2, 8)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.lbl_CHO_B3_kd, 0, 9)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.lbl_CHO_C, 0, 8)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.lbl_Input_3, 0, 6)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.lbl_Input_2, 0, 4)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.lbl_Input_1, 0, 2)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.nud_Input_1, 3, 2)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.nud_Input_2, 3, 4)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.nud_Input_3, 3, 6)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.tlpUpper, 0, 0)
        Me.tlpCHO_B3_kd_Calculation.Controls.Add(Me.tlpLower, 0, 11)
        Me.tlpCHO_B3_kd_Calculation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCHO_B3_kd_Calculation.Location = New System.Drawing.Point(0, 0)
        Me.tlpCHO_B3_kd_Calculation.Name = "tlpCHO_B3_kd_Calculation"
        Me.tlpCHO_B3_kd_Calculation.RowCount = 12
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.5!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.5!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.5!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.5!))
        Me.tlpCHO_B3_kd_Calculation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpCHO_B3_kd_Calculation.Size = New System.Drawing.Size(644, 561)
        Me.tlpCHO_B3_kd_Calculation.TabIndex = 1
        '
        'nud_CHO_B3_kd
        '
        Me.nud_CHO_B3_kd.DecimalPlaces = 1
        Me.nud_CHO_B3_kd.Dock = System.Windows.Forms.DockStyle.Left
        Me.nud_CHO_B3_kd.Enabled = False
        Me.nud_CHO_B3_kd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud_CHO_B3_kd.Location = New System.Drawing.Point(281, 429)
        Me.nud_CHO_B3_kd.Margin = New System.Windows.Forms.Padding(5, 15, 5, 5)
        Me.nud_CHO_B3_kd.Name = "nud_CHO_B3_kd"
        Me.nud_CHO_B3_kd.Size = New System.Drawing.Size(115, 30)
        Me.nud_CHO_B3_kd.TabIndex = 21
        Me.nud_CHO_B3_kd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nud_CHO_C
        '
        Me.nud_CHO_C.DecimalPlaces = 1
        Me.nud_CHO_C.Dock = System.Windows.Forms.DockStyle.Left
        Me.nud_CHO_C.Enabled = False
        Me.nud_CHO_C.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud_CHO_C.Location = New System.Drawing.Point(281, 369)
        Me.nud_CHO_C.Margin = New System.Windows.Forms.Padding(5, 15, 5, 5)
        Me.nud_CHO_C.Name = "nud_CHO_C"
        Me.nud_CHO_C.Size = New System.Drawing.Size(115, 30)
        Me.nud_CHO_C.TabIndex = 20
        Me.nud_CHO_C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_CHO_B3_kd
        '
        Me.lbl_CHO_B3_kd.AutoSize = True
        Me.tlpCHO_B3_kd_Calculation.SetColumnSpan(Me.lbl_CHO_B3_kd, 2)
        Me.lbl_CHO_B3_kd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_CHO_B3_kd.Location = New System.Drawing.Point(5, 419)
        Me.lbl_CHO_B3_kd.Margin = New System.Windows.Forms.Padding(5)
        Me.lbl_CHO_B3_kd.Name = "lbl_CHO_B3_kd"
        Me.lbl_CHO_B3_kd.Size = New System.Drawing.Size(266, 50)
        Me.lbl_CHO_B3_kd.TabIndex = 19
        Me.lbl_CHO_B3_kd.Text = "CHO-B3 kd"
        Me.lbl_CHO_B3_kd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_CHO_C
        '
        Me.lbl_CHO_C.AutoSize = True
        Me.tlpCHO_B3_kd_Calculation.SetColumnSpan(Me.lbl_CHO_C, 2)
        Me.lbl_CHO_C.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_CHO_C.Location = New System.Drawing.Point(5, 359)
        Me.lbl_CHO_C.Margin = New System.Windows.Forms.Padding(5)
        Me.lbl_CHO_C.Name = "lbl_CHO_C"
        Me.lbl_CHO_C.Size = New System.Drawing.Size(266, 50)
        Me.lbl_CHO_C.TabIndex = 18
        Me.lbl_CHO_C.Text = "CHO-C"
        Me.lbl_CHO_C.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Input_3
        '
        Me.lbl_Input_3.AutoSize = True
        Me.tlpCHO_B3_kd_Calculation.SetColumnSpan(Me.lbl_Input_3, 3)
        Me.lbl_Input_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Input_3.Location = New System.Drawing.Point(5, 257)
        Me.lbl_Input_3.Margin = New System.Windows.Forms.Padding(5)
        Me.lbl_Input_3.Name = "lbl_Input_3"
        Me.lbl_Input_3.Size = New System.Drawing.Size(391, 50)
        Me.lbl_Input_3.TabIndex = 14
        Me.lbl_Input_3.Text = "Input 3"
        Me.lbl_Input_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Input_2
        '
        Me.lbl_Input_2.AutoSize = True
        Me.tlpCHO_B3_kd_Calculation.SetColumnSpan(Me.lbl_Input_2, 3)
        Me.lbl_Input_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Input_2.Location = New System.Drawing.Point(5, 173)
        Me.lbl_Input_2.Margin = New System.Windows.Forms.Padding(5)
        Me.lbl_Input_2.Name = "lbl_Input_2"
        Me.lbl_Input_2.Size = New System.Drawing.Size(391, 50)
        Me.lbl_Input_2.TabIndex = 13
        Me.lbl_Input_2.Text = "Input 2"
        Me.lbl_Input_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Input_1
        '
        Me.lbl_Input_1.AutoSize = True
        Me.tlpCHO_B3_kd_Calculation.SetColumnSpan(Me.lbl_Input_1, 3)
        Me.lbl_Input_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Input_1.Location = New System.Drawing.Point(5, 89)
        Me.lbl_Input_1.Margin = New System.Windows.Forms.Padding(5)
        Me.lbl_Input_1.Name = "lbl_Input_1"
        Me.lbl_Input_1.Size = New System.Drawing.Size(391, 50)
        Me.lbl_Input_1.TabIndex = 12
        Me.lbl_Input_1.Text = "Input 1"
        Me.lbl_Input_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nud_Input_1
        '
        Me.nud_Input_1.DecimalPlaces = 1
        Me.nud_Input_1.Dock = System.Windows.Forms.DockStyle.Left
        Me.nud_Input_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud_Input_1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nud_Input_1.Location = New System.Drawing.Point(406, 99)
        Me.nud_Input_1.Margin = New System.Windows.Forms.Padding(5, 15, 5, 5)
        Me.nud_Input_1.Name = "nud_Input_1"
        Me.nud_Input_1.Size = New System.Drawing.Size(115, 30)
        Me.nud_Input_1.TabIndex = 15
        Me.nud_Input_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nud_Input_2
        '
        Me.nud_Input_2.DecimalPlaces = 1
        Me.nud_Input_2.Dock = System.Windows.Forms.DockStyle.Left
        Me.nud_Input_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud_Input_2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nud_Input_2.Location = New System.Drawing.Point(406, 183)
        Me.nud_Input_2.Margin = New System.Windows.Forms.Padding(5, 15, 5, 5)
        Me.nud_Input_2.Name = "nud_Input_2"
        Me.nud_Input_2.Size = New System.Drawing.Size(115, 30)
        Me.nud_Input_2.TabIndex = 16
        Me.nud_Input_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nud_Input_3
        '
        Me.nud_Input_3.DecimalPlaces = 1
        Me.nud_Input_3.Dock = System.Windows.Forms.DockStyle.Left
        Me.nud_Input_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nud_Input_3.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nud_Input_3.Location = New System.Drawing.Point(406, 267)
        Me.nud_Input_3.Margin = New System.Windows.Forms.Padding(5, 15, 5, 5)
        Me.nud_Input_3.Name = "nud_Input_3"
        Me.nud_Input_3.Size = New System.Drawing.Size(115, 30)
        Me.nud_Input_3.TabIndex = 17
        Me.nud_Input_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tlpUpper
        '
        Me.tlpUpper.ColumnCount = 3
        Me.tlpCHO_B3_kd_Calculation.SetColumnSpan(Me.tlpUpper, 5)
        Me.tlpUpper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpUpper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpUpper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpUpper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpUpper.Controls.Add(Me.chkUse_uNDF_for_CHO_C, 1, 0)
        Me.tlpUpper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpUpper.Location = New System.Drawing.Point(0, 0)
        Me.tlpUpper.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpUpper.Name = "tlpUpper"
        Me.tlpUpper.RowCount = 1
        Me.tlpUpper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpUpper.Size = New System.Drawing.Size(644, 60)
        Me.tlpUpper.TabIndex = 24
        '
        'chkUse_uNDF_for_CHO_C
        '
        Me.chkUse_uNDF_for_CHO_C.AutoSize = True
        Me.chkUse_uNDF_for_CHO_C.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUse_uNDF_for_CHO_C.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUse_uNDF_for_CHO_C.Location = New System.Drawing.Point(166, 5)
        Me.chkUse_uNDF_for_CHO_C.Margin = New System.Windows.Forms.Padding(5)
        Me.chkUse_uNDF_for_CHO_C.Name = "chkUse_uNDF_for_CHO_C"
        Me.chkUse_uNDF_for_CHO_C.Size = New System.Drawing.Size(312, 50)
        Me.chkUse_uNDF_for_CHO_C.TabIndex = 1
        Me.chkUse_uNDF_for_CHO_C.Text = "Use uNDF for CHO-C"
        Me.chkUse_uNDF_for_CHO_C.UseVisualStyleBackColor = True
        '
        'tlpLower
        '
        Me.tlpLower.ColumnCount = 5
        Me.tlpCHO_B3_kd_Calculation.SetColumnSpan(Me.tlpLower, 5)
        Me.tlpLower.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpLower.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 225.0!))
        Me.tlpLower.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpLower.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 225.0!))
        Me.tlpLower.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpLower.Controls.Add(Me.btnCancel, 3, 0)
        Me.tlpLower.Controls.Add(Me.btnOK, 1, 0)
        Me.tlpLower.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLower.Location = New System.Drawing.Point(0, 498)
        Me.tlpLower.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpLower.Name = "tlpLower"
        Me.tlpLower.RowCount = 1
        Me.tlpLower.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLower.Size = New System.Drawing.Size(644, 63)
        Me.tlpLower.TabIndex = 25
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Location = New System.Drawing.Point(375, 10)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5, 10, 5, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(215, 43)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOK.Location = New System.Drawing.Point(53, 10)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(5, 10, 5, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(215, 43)
        Me.btnOK.TabIndex = 23
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frm_CHO_B3_kd_Inputs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 561)
        Me.Controls.Add(Me.tlpCHO_B3_kd_Calculation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_CHO_B3_kd_Inputs"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CHO-B3 kd Calculation"
        Me.tlpCHO_B3_kd_Calculation.ResumeLayout(False)
        Me.tlpCHO_B3_kd_Calculation.PerformLayout()
        CType(Me.nud_CHO_B3_kd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_CHO_C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_Input_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_Input_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_Input_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpUpper.ResumeLayout(False)
        Me.tlpUpper.PerformLayout()
        Me.tlpLower.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpCHO_B3_kd_Calculation As TableLayoutPanel
    Friend WithEvents nud_CHO_B3_kd As NumericUpDown
    Friend WithEvents nud_CHO_C As NumericUpDown
    Friend WithEvents lbl_CHO_B3_kd As Label
    Friend WithEvents lbl_CHO_C As Label
    Friend WithEvents lbl_Input_3 As Label
    Friend WithEvents lbl_Input_2 As Label
    Friend WithEvents lbl_Input_1 As Label
    Friend WithEvents nud_Input_1 As NumericUpDown
    Friend WithEvents nud_Input_2 As NumericUpDown
    Friend WithEvents nud_Input_3 As NumericUpDown
    Friend WithEvents tlpUpper As TableLayoutPanel
    Friend WithEvents chkUse_uNDF_for_CHO_C As CheckBox
    Friend WithEvents tlpLower As TableLayoutPanel
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOK As Button
End Class
