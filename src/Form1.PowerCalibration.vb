Imports System
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "F_CAL_W_PF_D_CheckedChanged"
    ' For Active Power Calibration at PF = 0.5
    Private Sub F_CAL_W_PF_D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_W_PF_D.CheckedChanged
        If F_CAL_W_PF_D.Checked = True Then
            F_CAL_W_PF_B.Enabled = True
            MsgBox("Make sure to have input set at PF = 0.5 LAG. Enter this calibration only after Active Power Calibration in PF=1.0")
            ' Checking the PF = 0.5 option unchecks the other active-power option and disables its
            ' button, so only one active-power calibration can be started at a time.
            F_CAL_W_D.Checked = False
            F_CAL_W_B.Enabled = False
        Else
            F_CAL_W_PF_B.Enabled = False
        End If
    End Sub
#End Region

#Region "F_CAL_VAR_D_CheckedChanged"
    ' For Reactive Power calibration
    Private Sub F_CAL_VAR_D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_VAR_D.CheckedChanged
        ' The VAR button is enabled only if one of the active-power options is checked at that
        ' moment; if neither is, only the message is shown and the button keeps its state.
        ' Unchecking F_CAL_VAR_D always disables the button.
        If F_CAL_W_D.Checked = True Or F_CAL_W_PF_D.Checked = True Or F_CAL_VAR_D.Checked = False Then
            If F_CAL_VAR_D.Checked = True Then
                F_CAL_VAR_B.Enabled = True
                MsgBox("Make sure to have input set at PF = 0.5 LAG. Enter this Calibration only after Active Power Calibration with both PF")
            Else
                F_CAL_VAR_B.Enabled = False
            End If
        Else
            MsgBox("Active Power at both PF need to be calibrated prior to Reactive Power Calibration")
        End If
    End Sub
#End Region

#Region "F_CAL_W_IP_TextChanged"
    'If Active Power input is changed, this set the PF = 0.5 value accordingly
    Private Sub F_CAL_W_IP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_W_IP.TextChanged
        ' Accepts 0 to 41500. Val of empty text is 0, so clearing the box sets the PF = 0.5 input
        ' to "0". Resetting to "2400.000" raises this handler again, which then sets the PF = 0.5
        ' input to 1200.
        If Val(F_CAL_W_IP.Text) < 0 Or Val(F_CAL_W_IP.Text) > 41500 Then
            MsgBox("Active Power is out of Calibration input range")
            F_CAL_W_IP.Text = "2400.000"
        Else
            ' The PF = 0.5 reference is half the PF = 1.0 one, e.g. 2400 becomes 1200; it is
            ' overwritten every time this box changes.
            F_CAL_W_PF_IP.Text = Val(F_CAL_W_IP.Text) / 2
        End If
    End Sub
#End Region

#Region "F_CAL_VAR_IP_TextChanged"
    'If Reactive Power input is changed, this make sure the inputed value is between VAR limit range
    Private Sub F_CAL_VAR_IP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_VAR_IP.TextChanged
        ' Setting the default text raises this handler again; the default lies inside the range,
        ' so it stops there.
        If Val(F_CAL_VAR_IP.Text) < 0 Or Val(F_CAL_VAR_IP.Text) > 35939 Then
            MsgBox("Reactive Power is out of Calibration input range")
            F_CAL_VAR_IP.Text = "2078.460"
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Writes the calibration and setup values to the meter, sends "SX", then waits for the meter
    ''' to restart before reading the port. Needs an open port and the exact label text "Meter
    ''' Detected"; otherwise only a message box is shown.
    ''' </summary>
    Private Sub Save_Cal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Save_Cal.Click
        If SerialPort1.IsOpen = True Then 'Checks for COM Communication
            If Meter_Present.Text = "Meter Detected" Then 'Checks for Meter Presence
                Save_Status.Visible = True 'this will visible the Save_Status progress bar
                Save_Status.Enabled = True 'Allowing to Progress bar to work (by default is disabled)
                Save_Status.Value = 0 'Setting progress bar default to 0 when we begin saving
                Save_Status.Minimum = 0 'setting the minimun value
                Save_Status.Maximum = 100 'Setting maxiumun value 
                Save_Cal.BackColor = System.Drawing.Color.DarkGray 'To have the save calibration button look different
                Save_Cal.Text = "Saving the Data to EEPROM"
                ' Eight steps of 5 before the loop (40) plus eleven inside it (55) reach 95, under
                ' Maximum = 100. Adding a step without adjusting these pushes Value past 100 and
                ' throws.
                Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                ' C1_Voltage, C1_Current, Line_Freq_Enter, LINE_CYC_NUM and Max_Current must hold
                ' numeric text for Hex; a non-numeric box throws here and the writes already sent
                ' stay sent.
                Write_cmd_Send("CALIBRATION_VOLTAGE", Hex(C1_Voltage.Text)) 'copy the calibrated voltage value to eeprom
                Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                Write_cmd_Send("CALIBRATION_CURRENT", Hex(C1_Current.Text)) 'copy the calibrated current value to eeprom
                Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                Write_cmd_Send("CALIBRATION_FRQUENCY", Hex(Line_Freq_Enter.Text)) 'copy the Line Frequency value to eeprom
                Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                Write_cmd_Send("CALIBRATION_LINE_CYCLE", Hex(LINE_CYC_NUM.Text)) 'copy the Line Cycle number value to eeprom
                Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                Write_cmd_Send("METER_CONSTANT", Hex(Meter_Const_IP.Value))
                Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                Write_cmd_Send("MODE1_DEF", "000A")
                Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                ' No progress step sits between these two writes, which is why there are only
                ' eight steps before the loop.
                Write_cmd_Send("PHA_CAL_STATUS", "6751")
                Write_cmd_Send("MAXIMUM_CURRENT", Hex(Max_Current.Text))
                Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                ' Only the first two slots are filled, matching the length passed to
                ' SendToEnergyMeter; SendBuffer must already hold at least two elements.
                SendBuffer(0) = "S"c
                SendBuffer(1) = "X"c
                SendToEnergyMeter(2)
                Dim i As Byte
                ' i runs 0 to 10, so eleven passes of 400 ms give 4400 ms, a little over the 4 s
                ' the meter needs.
                For i = 0 To 10 'As soon as assing the value in each variable and copy to EEPROM it create reset with watchdog timeout hence we need to introduce the delay of 4 sec before we read any register by adding the delay 
                    Sleep(400)       'Function call to dealy introduced in milli sec
                    Save_Status.Value += 5 'Provide increment in each step and even after EEPROM write commmand setting is not displaying proper if in last step we click on save, so as a software work around put it in end
                Next
                ' Reached only after the wait, so the port is read after the meter has restarted.
                read_port()
                read_port()
                Cal_prog.Value = 100
                Save_Cal.Text = "Save to EEPROM"
                Save_Cal.BackColor = Color.Transparent
                Save_Status.Visible = False
                Save_Status.Enabled = False
            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If
    End Sub

#Region "F_CAL_V_E_TextChanged"
    'Checks to make sure the percentage set by PC program doesnt exceed a valid input
    Private Sub F_CAL_V_E_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_V_E.TextChanged
        ' "" and "-" are let through so a negative number can be typed one character at a time.
        ' Resetting to "0.00" raises the handler again and passes; its Val is 0, so the next
        ' calibration click measures the error from the meter instead of using a typed one.
        If F_CAL_V_E.Text <> "-" And Not IsNumeric(F_CAL_V_E.Text) And F_CAL_V_E.Text <> "" Then
            MsgBox("Enter a valid error percentage")
            F_CAL_V_E.Text = "0.00"
        End If
    End Sub
#End Region

#Region "F_CAL_I_E_TextChanged"
    'Checks to make sure the percentage set by PC program doesnt exceed a valid input
    Private Sub F_CAL_I_E_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_I_E.TextChanged
        If F_CAL_I_E.Text <> "-" And Not IsNumeric(F_CAL_I_E.Text) And F_CAL_I_E.Text <> "" Then
            MsgBox("Enter a valid error percentage")
            F_CAL_I_E.Text = "0.00"
        End If
    End Sub
#End Region

#Region "F_CAL_W_E_TextChanged"
    'Checks to make sure the percentage set by PC program doesnt exceed a valid input
    Private Sub F_CAL_W_E_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_W_E.TextChanged
        If F_CAL_W_E.Text <> "-" And Not IsNumeric(F_CAL_W_E.Text) And F_CAL_W_E.Text <> "" Then
            MsgBox("Enter a valid error percentage")
            F_CAL_W_E.Text = "0.00"
        End If
    End Sub
#End Region

#Region "F_CAL_W_PF_E_TextChanged"
    'Checks to make sure the percentage set by PC program doesnt exceed a valid input
    Private Sub F_CAL_W_PF_E_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_W_PF_E.TextChanged
        If F_CAL_W_PF_E.Text <> "-" And Not IsNumeric(F_CAL_W_PF_E.Text) And F_CAL_W_PF_E.Text <> "" Then
            MsgBox("Enter a valid error percentage")
            F_CAL_W_PF_E.Text = "0.00"
        End If
    End Sub
#End Region

#Region "F_CAL_VAR_E_TextChanged"
    'Checks to make sure the percentage set by PC program doesnt exceed a valid input
    Private Sub F_CAL_VAR_E_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_VAR_E.TextChanged
        If F_CAL_VAR_E.Text <> "-" And Not IsNumeric(F_CAL_VAR_E.Text) And F_CAL_VAR_E.Text <> "" Then
            MsgBox("Enter a valid error percentage")
            F_CAL_VAR_E.Text = "0.00"
        End If
    End Sub
#End Region

#Region "F_CAL_V_B_Click"
    ''' <summary>
    ''' Closed-loop voltage gain calibration: reads the RMS voltage, works out its error against
    ''' F_CAL_V_IP, rescales PHA_V_RMS_GLSB, waits, and measures again, up to four times.
    ''' </summary>
    Private Sub F_CAL_V_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_V_B.Click
        Dim count As Byte = 0
        Dim length As Byte = 0
        Dim value As Single = 0
        Dim error_preentage As Single = 0
        If SerialPort1.IsOpen = True Then 'Checks for COM Communication
            If Meter_Present.Text = "Meter Detected" Then 'Checks for Meter Presence
                If Val(F_CAL_V_IP.Text) = 0 Then
                    MsgBox("Voltage is out of Calibration input range")
                    Exit Sub
                End If
                F_CAL_V_P.Visible = True
                F_CAL_V_P.Minimum = 0
                ' Maximum is 120 because each step adds 30 and resets to 0 once the value reaches
                ' 100: the highest value before a step is 90, and 90 + 30 = 120 is still in range.
                ' A Maximum below 120 makes the increment throw.
                F_CAL_V_P.Maximum = 120
                F_CAL_V_P.Value = 0
                Do 'Checks and calibrates until the error percentage is less than 0.05%
                    ' A nonzero error typed into F_CAL_V_E is used as is on the first pass and the
                    ' meter is not read. Empty text, "-" and "0.00" all give Val = 0, so this
                    ' branch runs and replaces them with a computed number, which keeps the
                    ' conversion below from seeing non-numeric text.
                    If Val(F_CAL_V_E.Text) = 0 Then 'Checks if error percentage is not alread set and calculates it based on Injected Primary value vs IC Reading value
                        Read_cmd_Send("PHA_V_RMS")
                        F_CAL_V_P.Value += 30
                        If F_CAL_V_P.Value >= 100 Then
                            F_CAL_V_P.Value = 0
                        End If
                        F_CAL_V.Text = Ins_dot(HexToBCD(GetData.Trim), 1) 'Function call to convert the IC reading to Human Readable and display into the label
                        error_preentage = Val(F_CAL_V.Text) 'Saving into error_preentage variable
                        F_CAL_V_P.Value += 30
                        If F_CAL_V_P.Value >= 100 Then
                            F_CAL_V_P.Value = 0
                        End If
                        If Val(error_preentage) < 0 Then 'If error_preentage is less than zero, it is masked to Zero since Current/Voltage/Energy are always >0
                            error_preentage = 0
                        End If
                        ' Error% = (reading - reference) * 100 / reference, so the reference in
                        ' F_CAL_V_IP must be nonzero. Example: a reading of 231.0 against 230.0
                        ' gives about +0.435%.
                        value = (error_preentage - Val(F_CAL_V_IP.Text)) * 100 / Val(F_CAL_V_IP.Text) 'Function for Error percentage
                        If value < 0.001 And value > -0.001 Then 'Error_Percentage value displayed should be nullfied if the value is lessthan a specific value
                            value = 0
                        End If
                        F_CAL_V_E.Text = value 'Set the value inside the label
                        length = F_CAL_V_E.Text.Length 'Since we need only length 5 in value display we need to get the length all the time
                        F_CAL_V_P.Value += 30
                        If F_CAL_V_P.Value >= 100 Then
                            F_CAL_V_P.Value = 0
                        End If
                        If length > 5 Then
                            length = 5
                        End If
                        ' Keeps at most five characters, so 0.4347826 becomes "0.434" and
                        ' -0.4347826 becomes "-0.43"; a negative error keeps one digit fewer.
                        F_CAL_V_E.Text = F_CAL_V_E.Text.Substring(0, length)
                    End If
                    ' The gain step uses the truncated text, not the full-precision error.
                    value = F_CAL_V_E.Text
                    F_CAL_V_P.Value += 30
                    If F_CAL_V_P.Value >= 100 Then
                        F_CAL_V_P.Value = 0
                    End If
                    Read_cmd_Send("PHA_V_RMS_GLSB") 'read previous gain value 
                    ' The gain is read back on every pass, so each pass rescales whatever the
                    ' previous pass wrote.
                    error_preentage = HexToBCD(GetData.Trim) 'Function loads it to the variable with conversion to Human Readable
                    ' A stored gain of 0 would make the division below return 0 on every pass, so
                    ' the gain could never move; starting from 1 lets it change.
                    If error_preentage = 0 Then 'If gain value is Zero, masking the value to 1 is necessary for value calculation Two's complement
                        error_preentage = 1
                    End If
                    F_CAL_V_P.Value += 30
                    If F_CAL_V_P.Value >= 100 Then
                        F_CAL_V_P.Value = 0
                    End If
                    ' New gain = old gain / (1 + error%/100), so a high reading lowers the gain
                    ' and a low one raises it. Example: old gain 30000 at +2.00% gives 30000 /
                    ' 1.02 ≈ 29412; at -2.00% gives 30000 / 0.98 ≈ 30612. A measured reading is
                    ' never below 0, so a measured error is never below -100%; at exactly -100%
                    ' the divisor is 0, the Single result is infinite and the clamp below turns it
                    ' into 65535. A typed error below -100% makes the result negative, which
                    ' clamps to 0.
                    error_preentage = error_preentage / (value / 100 + 1) 'Steps for getting the GainValue (value calculation and its sign change when Error % is negative and pos)
                    ' Keeps the written value within 0000 to FFFF; Hex of anything above 65535
                    ' would need more than four hex digits.
                    If error_preentage > 65535 Then  'Gain value should liesbetween FFFF and 0 only (since it is a 16bit register)
                        error_preentage = 65535
                    ElseIf error_preentage < 0 Then
                        error_preentage = 0
                    End If
                    F_CAL_V_P.Value += 30
                    If F_CAL_V_P.Value >= 100 Then
                        F_CAL_V_P.Value = 0
                    End If
                    Write_cmd_Send("PHA_V_RMS_GLSB", Hex(error_preentage)) 'constant register writing in variable_gain registers 
                    ' Each pass sleeps 2000 + 2000 + 3000 = 7000 ms before re-reading, so four
                    ' passes spend at least 28 s in Sleep.
                    Sleep(2000)       'Function call to dealy introduced in milli sec
                    F_CAL_V_P.Value += 30
                    If F_CAL_V_P.Value >= 100 Then
                        F_CAL_V_P.Value = 0
                    End If
                    Sleep(2000)       'Function call to dealy introduced in milli sec
                    F_CAL_V_P.Value += 30
                    If F_CAL_V_P.Value >= 100 Then
                        F_CAL_V_P.Value = 0
                    End If
                    Sleep(3000)       'Function call to dealy introduced in milli sec
                    F_CAL_V_P.Value += 30
                    If F_CAL_V_P.Value >= 100 Then
                        F_CAL_V_P.Value = 0
                    End If
                    Read_cmd_Send("PHA_V_RMS")
                    F_CAL_V.Text = Ins_dot(HexToBCD(GetData.Trim), 1)
                    error_preentage = Val(F_CAL_V.Text)
                    If Val(error_preentage) < 0 Then
                        error_preentage = 0
                    End If
                    F_CAL_V_P.Value += 30
                    If F_CAL_V_P.Value >= 100 Then
                        F_CAL_V_P.Value = 0
                    End If
                    value = (error_preentage - Val(F_CAL_V_IP.Text)) * 100 / Val(F_CAL_V_IP.Text)
                    If value < 0.001 And value > -0.001 Then
                        value = 0
                    End If
                    F_CAL_V_E.Text = value
                    length = F_CAL_V_E.Text.Length
                    If length > 5 Then
                        length = 5
                    End If
                    F_CAL_V_E.Text = F_CAL_V_E.Text.Substring(0, length)
                    F_CAL_V_P.Value += 30
                    If F_CAL_V_P.Value >= 100 Then
                        F_CAL_V_P.Value = 0
                    End If
                    count += 1
                Loop Until (Val(F_CAL_V_E.Text) <= 0.05 And Val(F_CAL_V_E.Text) >= -0.05) Or count >= 4
                F_CAL_V_P.Value = 100
                F_CAL_V_P.Visible = False
            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If
    End Sub
#End Region

#Region "F_CAL_I_B_Click"
    ''' <summary>
    ''' Same loop as the voltage calibration, using PHA_I_RMS, PHA_I_RMS_GLSB, F_CAL_I_IP and
    ''' F_CAL_I_E; the same progress bar, truncation and gain rules apply.
    ''' </summary>
    Private Sub F_CAL_I_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_I_B.Click
        Dim count As Byte = 0
        Dim length As Byte = 0
        Dim value As Single = 0
        Dim error_preentage As Single = 0
        If SerialPort1.IsOpen = True Then 'Checks for COM Communication
            If Meter_Present.Text = "Meter Detected" Then 'Checks for Meter Presence
                If Val(F_CAL_I_IP.Text) = 0 Then
                    MsgBox("Current is out of Calibration input range")
                    Exit Sub
                End If
                F_CAL_I_P.Visible = True
                F_CAL_I_P.Minimum = 0
                F_CAL_I_P.Maximum = 120
                F_CAL_I_P.Value = 0
                Do 'Checks and calibrates until the error percentage is less than 0.05%
                    If Val(F_CAL_I_E.Text) = 0 Then 'Checks if error percentage is not alread set and calculates it based on Injected Primary value vs IC Reading value
                        Read_cmd_Send("PHA_I_RMS")
                        F_CAL_I_P.Value += 30
                        If F_CAL_I_P.Value >= 100 Then
                            F_CAL_I_P.Value = 0
                        End If
                        F_CAL_I.Text = Ins_dot(HexToBCD(GetData.Trim), 2) 'Function call to convert the IC reading to Human Readable and display into the label
                        error_preentage = Val(F_CAL_I.Text) 'Saving into error_preentage variable
                        F_CAL_I_P.Value += 30
                        If F_CAL_I_P.Value >= 100 Then
                            F_CAL_I_P.Value = 0
                        End If
                        If Val(error_preentage) < 0 Then 'If error_preentage is less than zero, it is masked to Zero since Current/Voltage/Energy are always >0
                            error_preentage = 0
                        End If
                        value = (error_preentage - Val(F_CAL_I_IP.Text)) * 100 / Val(F_CAL_I_IP.Text) 'Function for Error percentage
                        If value < 0.001 And value > -0.001 Then 'Error_Percentage value displayed should be nullfied if the value is lessthan a specific value
                            value = 0
                        End If
                        F_CAL_I_E.Text = value 'Set the value inside the label
                        length = F_CAL_I_E.Text.Length 'Since we need only length 5 in value display we need to get the length all the time
                        F_CAL_I_P.Value += 30
                        If F_CAL_I_P.Value >= 100 Then
                            F_CAL_I_P.Value = 0
                        End If
                        If length > 5 Then
                            length = 5
                        End If
                        F_CAL_I_E.Text = F_CAL_I_E.Text.Substring(0, length)
                    End If
                    value = F_CAL_I_E.Text
                    F_CAL_I_P.Value += 30
                    If F_CAL_I_P.Value >= 100 Then
                        F_CAL_I_P.Value = 0
                    End If
                    Read_cmd_Send("PHA_I_RMS_GLSB") 'read previous gain value 
                    error_preentage = HexToBCD(GetData.Trim) 'Function loads it to the variable with conversion to Human Readable
                    If error_preentage = 0 Then 'If gain value is Zero, masking the value to 1 is necessary for value calculation Two's complement
                        error_preentage = 1
                    End If
                    F_CAL_I_P.Value += 30
                    If F_CAL_I_P.Value >= 100 Then
                        F_CAL_I_P.Value = 0
                    End If
                    error_preentage = error_preentage / (value / 100 + 1) 'Steps for getting the GainValue (value calculation and its sign change when Error % is negative and pos)
                    If error_preentage > 65535 Then  'Gain value should liesbetween FFFF and 0 only (since it is a 16bit register)
                        error_preentage = 65535
                    ElseIf error_preentage < 0 Then
                        error_preentage = 0
                    End If
                    F_CAL_I_P.Value += 30
                    If F_CAL_I_P.Value >= 100 Then
                        F_CAL_I_P.Value = 0
                    End If
                    Write_cmd_Send("PHA_I_RMS_GLSB", Hex(error_preentage)) 'constant register writing in variable_gain registers 
                    Sleep(2000)       'Function call to dealy introduced in milli sec
                    F_CAL_I_P.Value += 30
                    If F_CAL_I_P.Value >= 100 Then
                        F_CAL_I_P.Value = 0
                    End If
                    Sleep(2000)       'Function call to dealy introduced in milli sec
                    F_CAL_I_P.Value += 30
                    If F_CAL_I_P.Value >= 100 Then
                        F_CAL_I_P.Value = 0
                    End If
                    Sleep(3000)       'Function call to dealy introduced in milli sec
                    F_CAL_I_P.Value += 30
                    If F_CAL_I_P.Value >= 100 Then
                        F_CAL_I_P.Value = 0
                    End If
                    Read_cmd_Send("PHA_I_RMS")
                    F_CAL_I.Text = Ins_dot(HexToBCD(GetData.Trim), 2)
                    error_preentage = Val(F_CAL_I.Text)
                    If Val(error_preentage) < 0 Then
                        error_preentage = 0
                    End If
                    F_CAL_I_P.Value += 30
                    If F_CAL_I_P.Value >= 100 Then
                        F_CAL_I_P.Value = 0
                    End If
                    value = (error_preentage - Val(F_CAL_I_IP.Text)) * 100 / Val(F_CAL_I_IP.Text)
                    If value < 0.001 And value > -0.001 Then
                        value = 0
                    End If
                    F_CAL_I_E.Text = value
                    length = F_CAL_I_E.Text.Length
                    If length > 5 Then
                        length = 5
                    End If
                    F_CAL_I_E.Text = F_CAL_I_E.Text.Substring(0, length)
                    F_CAL_I_P.Value += 30
                    If F_CAL_I_P.Value >= 100 Then
                        F_CAL_I_P.Value = 0
                    End If
                    count += 1
                Loop Until (Val(F_CAL_I_E.Text) <= 0.05 And Val(F_CAL_I_E.Text) >= -0.05) Or count >= 4
                F_CAL_I_P.Value = 100
                F_CAL_I_P.Visible = False
            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If
    End Sub
#End Region

#Region "F_CAL_W_B_Click"
    ''' <summary>
    ''' Same loop again for active power, using PHA_W and PHA_W_GLSB against F_CAL_W_IP. Its button
    ''' is disabled while the PF = 0.5 option is checked.
    ''' </summary>
    Private Sub F_CAL_W_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_W_B.Click
        Dim count As Byte = 0
        Dim length As Byte = 0
        Dim value As Single = 0
        Dim error_preentage As Single = 0
        If SerialPort1.IsOpen = True Then 'Checks for COM Communication
            If Meter_Present.Text = "Meter Detected" Then 'Checks for Meter Presence
                If Val(F_CAL_W_IP.Text) = 0 Then
                    MsgBox("Active Power is out of Calibration input range")
                    Exit Sub
                End If
                F_CAL_W_P.Visible = True
                F_CAL_W_P.Minimum = 0
                F_CAL_W_P.Maximum = 120
                F_CAL_W_P.Value = 0
                Do 'Checks and calibrates until the error percentage is less than 0.05%
                    If Val(F_CAL_W_E.Text) = 0 Then 'Checks if error percentage is not alread set and calculates it based on Injected Primary value vs IC Reading value
                        Read_cmd_Send("PHA_W") 'Read Active Power command
                        F_CAL_W_P.Value += 30
                        If F_CAL_W_P.Value >= 100 Then
                            F_CAL_W_P.Value = 0
                        End If
                        F_CAL_W.Text = Ins_dot(HexToBCD(GetData.Trim), 4) 'Function call to convert the IC reading to Human Readable and display into the label
                        error_preentage = Val(F_CAL_W.Text) 'Saving into error_preentage variable
                        F_CAL_W_P.Value += 30
                        If F_CAL_W_P.Value >= 100 Then
                            F_CAL_W_P.Value = 0
                        End If
                        If Val(error_preentage) < 0 Then 'If error_preentage is less than zero, it is masked to Zero since Current/Voltage/Energy are always >0
                            error_preentage = 0
                        End If
                        value = (error_preentage - Val(F_CAL_W_IP.Text)) * 100 / Val(F_CAL_W_IP.Text) 'Function for Error percentage
                        If value < 0.001 And value > -0.001 Then 'Error_Percentage value displayed should be nullfied if the value is lessthan a specific value
                            value = 0
                        End If
                        F_CAL_W_E.Text = value 'Set the value inside the label
                        length = F_CAL_W_E.Text.Length 'Since we need only length 5 in value display we need to get the length all the time
                        F_CAL_W_P.Value += 30
                        If F_CAL_W_P.Value >= 100 Then
                            F_CAL_W_P.Value = 0
                        End If
                        If length > 5 Then
                            length = 5
                        End If
                        F_CAL_W_E.Text = F_CAL_W_E.Text.Substring(0, length)
                    End If
                    value = F_CAL_W_E.Text
                    F_CAL_W_P.Value += 30
                    If F_CAL_W_P.Value >= 100 Then
                        F_CAL_W_P.Value = 0
                    End If
                    Read_cmd_Send("PHA_W_GLSB") 'read previous gain value 
                    error_preentage = HexToBCD(GetData.Trim) 'Function loads it to the variable with conversion to Human Readable
                    If error_preentage = 0 Then 'If gain value is Zero, masking the value to 1 is necessary for value calculation Two's complement
                        error_preentage = 1
                    End If
                    F_CAL_W_P.Value += 30
                    If F_CAL_W_P.Value >= 100 Then
                        F_CAL_W_P.Value = 0
                    End If
                    error_preentage = error_preentage / (value / 100 + 1) 'Steps for getting the GainValue (value calculation and its sign change when Error % is negative and pos)
                    If error_preentage > 65535 Then  'Gain value should liesbetween FFFF and 0 only (since it is a 16bit register)
                        error_preentage = 65535
                    ElseIf error_preentage < 0 Then
                        error_preentage = 0
                    End If
                    F_CAL_W_P.Value += 30
                    If F_CAL_W_P.Value >= 100 Then
                        F_CAL_W_P.Value = 0
                    End If
                    Write_cmd_Send("PHA_W_GLSB", Hex(error_preentage)) 'constant register writing in variable_gain registers 
                    Sleep(2000)       'Function call to dealy introduced in milli sec
                    F_CAL_W_P.Value += 30
                    If F_CAL_W_P.Value >= 100 Then
                        F_CAL_W_P.Value = 0
                    End If
                    Sleep(2000)       'Function call to dealy introduced in milli sec
                    F_CAL_W_P.Value += 30
                    If F_CAL_W_P.Value >= 100 Then
                        F_CAL_W_P.Value = 0
                    End If
                    Sleep(3000)       'Function call to dealy introduced in milli sec
                    F_CAL_W_P.Value += 30
                    If F_CAL_W_P.Value >= 100 Then
                        F_CAL_W_P.Value = 0
                    End If
                    Read_cmd_Send("PHA_W") 'Read Active Power command
                    F_CAL_W.Text = Ins_dot(HexToBCD(GetData.Trim), 4)
                    error_preentage = Val(F_CAL_W.Text)
                    If Val(error_preentage) < 0 Then
                        error_preentage = 0
                    End If
                    F_CAL_W_P.Value += 30
                    If F_CAL_W_P.Value >= 100 Then
                        F_CAL_W_P.Value = 0
                    End If
                    value = (error_preentage - Val(F_CAL_W_IP.Text)) * 100 / Val(F_CAL_W_IP.Text)
                    If value < 0.001 And value > -0.001 Then
                        value = 0
                    End If
                    F_CAL_W_E.Text = value
                    length = F_CAL_W_E.Text.Length
                    If length > 5 Then
                        length = 5
                    End If
                    F_CAL_W_E.Text = F_CAL_W_E.Text.Substring(0, length)
                    F_CAL_W_P.Value += 30
                    If F_CAL_W_P.Value >= 100 Then
                        F_CAL_W_P.Value = 0
                    End If
                    count += 1
                Loop Until (Val(F_CAL_W_E.Text) <= 0.05 And Val(F_CAL_W_E.Text) >= -0.05) Or count >= 4
                F_CAL_W_P.Value = 100
                F_CAL_W_P.Visible = False
            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If
    End Sub
#End Region

End Class
