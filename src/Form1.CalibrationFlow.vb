' Runs a serial-port energy meter's calibration from the form. A single point or multi point run
' is started first, and then PROCEED or SKIP clicks step through the active stages and then the
' reactive stages. Calibration_Stage, Calibration_Stage_R, mul_cal_point and cal_in_prog together
' pick which routine each click runs, and Next_Cal_Stage moves the prompt on. Each stage routine
' writes control registers, polls until the meter reports the measurement done, reads raw values
' and writes computed gain, offset and pulse-rate values back. The calibration text boxes feed
' each other through TextChanged handlers, an editable register grid writes hex values to the
' meter, and a timer polls for the meter.
Option Explicit On


Imports System.IO.Ports
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the two-character command, reads two reply bytes, then drops any bytes still waiting
    ''' so the next request-reply exchange starts with an empty input buffer.
    ''' </summary>
    Private Sub Load_From_EEPROM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim temp(5) As Char
        If SerialPort1.IsOpen Then
            SendBuffer(0) = "L"
            SendBuffer(1) = "X"
            SendToEnergyMeter(2)
            temp(1) = Chr(read_port())
            temp(2) = Chr(read_port())
            SerialPort1.DiscardInBuffer()
        Else
            MsgBox("COM Port is not Initialized")
        End If
    End Sub

    ''' <summary>
    ''' Picks ILSB and PLSB from the maximum current: 5 gives ILSB 0.001, 20 gives ILSB 0.01, and
    ''' 100 is rejected and reset to "20". An empty box counts as 0 and takes the 0.001 branch.
    ''' Resetting Text raises this handler again, so the "20" pass then sets the 0.01 scale.
    ''' </summary>
    Private Sub Max_Current_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Max_Current.TextChanged
        If Not IsNumeric(Max_Current.Text) And Max_Current.Text <> "" Then
            Max_Current.Text = "20"
            MsgBox("Enter Valid parameter value")
        ElseIf Val(Max_Current.Text) < 8.1 Then
            ILSB = 0.001
            PLSB = 0.1
        ElseIf Val(Max_Current.Text) < 81 Then
            ILSB = 0.01
            PLSB = 0.1
        Else
            MsgBox("Maximum Current cannot be more than 80A")
            Max_Current.Text = "20"
        End If
    End Sub

    ''' <summary>
    ''' Keeps the reactive stage voltage equal to C1_Voltage. Text that is not a number becomes
    ''' "240", which raises the handler again. If C1_Voltage is not 240, that second pass copies
    ''' C1_Voltage and shows the message.
    ''' </summary>
    Private Sub C2_Voltage_R_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C2_Voltage_R.TextChanged
        If Not IsNumeric(C2_Voltage_R.Text) And C2_Voltage_R.Text <> "" Then
            C2_Voltage_R.Text = "240"
            Exit Sub
        ElseIf Val(C2_Voltage_R.Text) = Val(C1_Voltage.Text) Then
        Else
            C2_Voltage_R.Text = C1_Voltage.Text
            MsgBox("Phase 2 Reactive Calibration Voltage should be same as that of Phase 1 Calibration")
        End If
    End Sub

    ''' <summary>
    ''' Accepts any current strictly below C1_Current. Anything else, including text that is not a
    ''' number, is replaced by one hundredth of C1_Current, so C1_Current of 10 gives 0.1.
    ''' </summary>
    Private Sub C2_Current_R_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles C2_Current_R.TextChanged
        If Not IsNumeric(C2_Current_R.Text) And C2_Current_R.Text <> "" Then
            C2_Current_R.Text = Val(C1_Current.Text) / 100
            MsgBox("Enter Valid parameter value")

        ElseIf Val(C2_Current_R.Text) < Val(C1_Current.Text) Then

        Else
            C2_Current_R.Text = Val(C1_Current.Text) / 100
            MsgBox("Phase 2 Reactive Calibration current has to be lesser than that of Phase 1 atleast by magnitude of 10")
        End If
    End Sub

    ''' <summary>
    ''' Stage 1 sets Calibration_Stage_R to 2 before measuring, so the next click runs stage 2.
    ''' Stage 2 clears it to 0, which is how Initiate_YES_Click's later Next_Cal_Stage call sees the
    ''' run as finished.
    ''' </summary>
    Private Sub Cal_YES_R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Calibration_Stage_R = 1 Then
            Calibration_Stage_R = 2
            Calibration_Stage_1_R()
            C2_Voltage_R.ReadOnly = False
            C2_Current_R.ReadOnly = False
            C2_Voltage_R.BackColor = Color.White
            C2_Current_R.BackColor = Color.White
        ElseIf Calibration_Stage_R = 2 Then
            Calibration_Stage_2_R()
            C2_Voltage_R.ReadOnly = False
            C2_Current_R.ReadOnly = False
            C2_Voltage_R.BackColor = Color.White
            C2_Current_R.BackColor = Color.White
            Calibration_Stage_R = 0
            ' Takes the meter out of calibration with CAL_CONTROL 00, then rewrites the active
            ' phase values held in fields so that the registers match them before Save to EEPROM
            ' is enabled.
            Write_cmd_Send("CAL_CONTROL", "00")
            Write_cmd_Send("PHA_W_GAIN", Hex(W_GAIN))
            Write_cmd_Send("PHA_VA_GAIN", Hex(VA_GAIN))
            Write_cmd_Send("PHA_V_RMS_OFF", Hex(V_RMS_OFF))
            Write_cmd_Send("PHA_V_RMS_GLSB", Hex(V_RMS_GLSB))
            Write_cmd_Send("PHA_W_GLSB", Hex(W_GLSB))
            Write_cmd_Send("PHA_VA_GLSB", Hex(VA_GLSB))
            Write_cmd_Send("CFNUM", Hex(CF_NUM))
            Write_cmd_Send("CFDEN", Hex(CF_DEN))
            Write_cmd_Send("PHA_DELAY", Hex(PH_DELAY))
            Write_cmd_Send("PHA_W_OFF", Hex(W_OFF))
            Write_cmd_Send("PHA_I_RMS_OFF", Hex(I_RMS_OFF))
            Write_cmd_Send("PHA_I_RMS_GLSB", Hex(I_RMS_GLSB))
            SaveAndExit.Enabled = True
            EnterCalibration.BackColor = Color.Transparent
        End If

    End Sub

    ''' <summary>
    ''' SKIP for the reactive stages: going from 1 to 2 only unlocks the stage 2 boxes, and going
    ''' from 2 to 3 ends the run with the same register writes as Cal_YES_R_Click, resetting the
    ''' stage to 0. Next_Cal_Stage also calls it with Nothing arguments to end a single point run.
    ''' </summary>
    Private Sub Cal_NO_R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Calibration_Stage_R = Calibration_Stage_R + 1
        If Calibration_Stage_R = 2 Then
            C2_Voltage_R.ReadOnly = False
            C2_Current_R.ReadOnly = False
            C2_Voltage_R.BackColor = Color.White
            C2_Current_R.BackColor = Color.White
        ElseIf Calibration_Stage_R = 3 Then
            EnterCalibration.BackColor = Color.Transparent
            Calibration_Stage_R = 0
            C2_Voltage_R.ReadOnly = False
            C2_Current_R.ReadOnly = False
            C2_Voltage_R.BackColor = Color.White
            C2_Current_R.BackColor = Color.White
            SaveAndExit.Enabled = True
            Write_cmd_Send("CAL_CONTROL", "00")
            Write_cmd_Send("PHA_W_GAIN", Hex(W_GAIN))
            Write_cmd_Send("PHA_VA_GAIN", Hex(VA_GAIN))
            Write_cmd_Send("PHA_V_RMS_OFF", Hex(V_RMS_OFF))
            Write_cmd_Send("PHA_V_RMS_GLSB", Hex(V_RMS_GLSB))
            Write_cmd_Send("PHA_W_GLSB", Hex(W_GLSB))
            Write_cmd_Send("PHA_VA_GLSB", Hex(VA_GLSB))
            Write_cmd_Send("CFNUM", Hex(CF_NUM))
            Write_cmd_Send("CFDEN", Hex(CF_DEN))
            Write_cmd_Send("PHA_DELAY", Hex(PH_DELAY))
            Write_cmd_Send("PHA_W_OFF", Hex(W_OFF))
            Write_cmd_Send("PHA_I_RMS_OFF", Hex(I_RMS_OFF))
            Write_cmd_Send("PHA_I_RMS_GLSB", Hex(I_RMS_GLSB))
        End If
    End Sub

    ''' <summary>
    ''' PROCEED runs the present stage, then offers the next one. Once the multi point active stages
    ''' are done, Calibration_Stage_R is 1 and the reactive stages run through Cal_YES_R_Click.
    ''' </summary>
    Private Sub Initiate_YES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Initiate_YES.Click
        ' Read before the stage runs, because Cal_YES_R_Click changes Calibration_Stage_R. For
        ' example, 2 becomes 0, and Next_Cal_Stage(True) with 0 then ends the calibration.
        Dim reactive As Boolean = Calibration_Stage_R <> 0
        If reactive Then
            Cal_YES_R_Click(sender, e)
        ElseIf Not mul_cal_point Then
            ' In a single point run, any stage other than 1 runs the second single point routine.
            If Calibration_Stage = 1 Then Calibration_Stage_1_Single() Else Calibration_Stage_2_Single()
        ElseIf Calibration_Stage = 1 Then
            Calibration_Stage_1()
        ElseIf Calibration_Stage = 2 Then
            Calibration_Stage_2()
        ElseIf Calibration_Stage = 3 Then
            Calibration_Stage_3()
        Else
            Calibration_Stage_4()
        End If
        ' An abort during the stage (Abort_Cal) has already ended the calibration.
        If cal_in_prog Then Next_Cal_Stage(reactive)
    End Sub

    ''' <summary>
    ''' SKIP offers the next stage without measuring.
    ''' </summary>
    Private Sub Initiate_NO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Initiate_NO.Click
        ' With Calibration_Stage_R at 1, Cal_NO_R_Click makes it 2 and Next_Cal_Stage shows
        ' reactive stage 2. At 2 it ends the run and leaves 0, so Next_Cal_Stage falls through to
        ' the closing lines.
        Dim reactive As Boolean = Calibration_Stage_R <> 0
        If reactive Then Cal_NO_R_Click(sender, e)
        Next_Cal_Stage(reactive)
    End Sub

    ''' <summary>
    ''' Tells the line to set for the next stage and unlocks its boxes. After the last stage the meter
    ''' leaves calibration mode as the reactive finish does, ready for Save to EEPROM or a new calibration.
    ''' </summary>
    Private Sub Next_Cal_Stage(ByVal reactive As Boolean)
        If reactive Then
            If Calibration_Stage_R = 2 Then
                Show_Cal_Stage("Reactive Calibration Stage 2", C2_Voltage_R, C2_Current_R, C2_PF_R, "Reactive Power Offset")
                Exit Sub
            End If
        ElseIf Not mul_cal_point Then
            ' The single point run has two stages. Past stage 2, setting Calibration_Stage_R to 2
            ' lets Cal_NO_R_Click step it to 3, send the closing writes and reset it to 0 before
            ' the closing lines below.
            Calibration_Stage = Calibration_Stage + 1
            If Calibration_Stage = 2 Then
                Show_Cal_Stage("Calibration Stage 2", C2_Voltage, C2_Current, C2_PF, "Phase, Current Gain, Active Power Offset, Reactive Power Gain, Reactive CF Pulse Rate")
                Exit Sub
            End If
            ' The single point run ends through the reactive finish.
            Calibration_Stage_R = 2
            Cal_NO_R_Click(Nothing, Nothing)
        Else
            ' Multi point runs offer stages 2 to 4 and then reactive stage 1, which reuses the
            ' stage 2 boxes. Calibration_Stage is not reset here, and from then on
            ' Calibration_Stage_R steers the clicks.
            Calibration_Stage = Calibration_Stage + 1
            Select Case Calibration_Stage
                Case 2 : Show_Cal_Stage("Active Calibration Stage 2", C2_Voltage, C2_Current, C2_PF, "Phase Compensation")
                Case 3 : Show_Cal_Stage("Active Calibration Stage 3", C3_Voltage, C3_Current, C3_PF, "Active Power Offset")
                Case 4 : Show_Cal_Stage("Active Calibration Stage 4", C4_Voltage, C4_Current, C4_PF, "Current Gain and Offset, CF Pulse Rate")
                Case Else
                    Calibration_Stage_R = 1
                    Show_Cal_Stage("Reactive Calibration Stage 1", C2_Voltage, C2_Current, C2_PF, "Reactive Power Gain, Reactive CF Pulse Rate")
            End Select
            Exit Sub
        End If
        cal_in_prog = False
        Initiate_YES.Enabled = False
        Initiate_NO.Enabled = False
        Cal_Stage.Text = "Initiate Calibration Process ?"
    End Sub

    ''' <summary>
    ''' Builds the three-line prompt with vbCr breaks and unlocks only the voltage and current
    ''' boxes. The PF box is only read into the text.
    ''' </summary>
    Private Sub Show_Cal_Stage(ByVal stage As String, ByVal volts As TextBox, ByVal amps As TextBox, ByVal pf As TextBox, ByVal calibrates As String)
        Cal_Stage.Text = "*Proceed with " & stage & " Initiation?" & vbCr & "*Please set the line parameters to V=" & volts.Text & " and I=" & amps.Text & " at PF=" & pf.Text & " ." & vbCr & "*This stage calibrates " & calibrates
        volts.ReadOnly = False
        amps.ReadOnly = False
        volts.BackColor = Color.White
        amps.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' First reactive stage: measures the reactive power and energy at the stage 2 voltage and
    ''' current, then writes the reactive gain, the reactive LSB scale and the reactive CF numerator
    ''' and denominator.
    ''' </summary>
    Private Sub Calibration_Stage_1_R()
        Dim React_Energy_raw As Double
        Dim max_count As UInt64
        Dim temp_den, temp_num As Double
        Dim temp_var As Double = 0
        React_Energy_raw = 0
        Dim temp_cfn As Double = 0
        Dim temp_cfd As Double = 0
        temp_num = 0
        temp_den = 0
        max_count = UInt64.MaxValue
        Cal_prog.Visible = True
        Cal_prog.Enabled = True
        Cal_prog.Value = 0
        Cal_prog.Minimum = 0
        Cal_prog.Maximum = 100
        ' The single "X" command followed by discarding input leaves no stale reply bytes ahead of
        ' the register reads.
        SendBuffer(0) = "X"
        SendToEnergyMeter(1)
        Sleep(100)
        SerialPort1.DiscardInBuffer()
        Cal_prog.Value = Cal_prog.Value + 10

        ' LINE_CYCLE is the base-2 exponent that Freq_sel_SelectedIndexChanged derives from the
        ' chosen cycle count.
        Write_cmd_Send("LINE_CYC", LINE_CYCLE)
        Cal_prog.Value = Cal_prog.Value + 5

        Write_cmd_Send("MODE1", "000A")
        Cal_prog.Value = Cal_prog.Value + 5


        Write_cmd_Send("CAL_CONTROL", "03")
        Cal_prog.Value = Cal_prog.Value + 5
        Sleep(10)
        ' Polls until the low two bits of CAL_CONTROL read 01. Bit 1 must be clear and bit 0 set,
        ' so values 1, 5 or 9 end the loop and 3 does not.
        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop Until (Val(HexToBCD(GetData().Trim)) And 3) = 1
        Cal_prog.Value = Cal_prog.Value + 10

        Read_cmd_Send("PHA_VAR_RAW")
        Cal_Phase_R(1).React_Power_raw = Val(HexToBCD(GetData().Trim))
        ' A raw value above Long.MaxValue is read as a negative 64-bit count and replaced by its
        ' size: max_count - raw + 1 equals 2^64 - raw, so 2^64 - 5 becomes 5.
        If (Cal_Phase_R(1).React_Power_raw > Long.MaxValue) Then
            Cal_Phase_R(1).React_Power_raw = max_count - Cal_Phase_R(1).React_Power_raw + 1
        End If
        Cal_prog.Value = Cal_prog.Value + 5

        Read_cmd_Send("ENERGY_REACTIVE_RAW")

        React_Energy_raw = Val(HexToBCD(GetData().Trim))
        Cal_prog.Value = Cal_prog.Value + 5


        Cal_prog.Value = Cal_prog.Value + 5

        Cal_Phase_R(1).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text)

        temp_var = 0.8660254037 * STD_VAR * Val(C2_Voltage.Text) * Val(C2_Current.Text) * 16384 / Cal_Phase_R(1).React_Power_raw
        Cal_prog.Value = Cal_prog.Value + 5

        ' Limits the result to 65535, the largest 16-bit value.
        If temp_var > 2 ^ 16 - 1 Then
            temp_var = 2 ^ 16 - 1
        End If
        Cal_prog.Value = Cal_prog.Value + 5


        VAR_GAIN = temp_var
        VAR_GAIN = 16384
        If VAR_GAIN = 0 Then
            VAR_GAIN = 16384
        End If

        Cal_prog.Value = Cal_prog.Value + 5

        Write_cmd_Send("PHA_VAR_GAIN", Hex(VAR_GAIN))
        Cal_prog.Value = Cal_prog.Value + 5

        ' Scales the power at the stage 2 voltage and current against the raw reading per 64 line
        ' cycles. When the frequency box reads 50, it divides by 0.8342, which raises the value
        ' about 1.2 times before the 65535 limit.
        temp_var = 2 ^ 15 * 1000 * (Val(C2_Voltage.Text) * Val(C2_Current.Text) * 0.8660254037 / PLSB) / (Cal_Phase_R(1).React_Power_raw / (64 * Cal_Phase_R(1).LINE_CYC_NUM))
        If Val(Line_Freq_Enter.Text) = 50 Then
            temp_var = temp_var / (0.8342)
        End If
        If temp_var > (2 ^ 16 - 1) Then
            temp_var = (2 ^ 16) - 1
        End If
        VAR_GLSB = temp_var
        Cal_prog.Value = Cal_prog.Value + 5

        ' temp_cfn is worked out from the meter constant and the stage 2 voltage and current.
        ' temp_cfd is the raw reactive energy per 256 line cycles.
        temp_cfn = 2 ^ 32 * Val(Meter_Const_Enter.Value) * 0.8660254037 * Val(C2_Voltage.Text) * Val(C2_Current.Text) / 3600000 / 7680

        temp_cfd = React_Energy_raw / (Val(LINE_CYC_NUM.Text) * 256)

        temp_num = temp_cfn * 32768 / temp_cfd

        Cal_prog.Value = Cal_prog.Value + 5
        If Val(Line_Freq_Enter.Text) = 50 Then
            temp_num = temp_num / (0.8342)
        End If
        ' Only non-negative numerators are held to 65535, so a negative value passes unchanged.
        If Sign(temp_num) >= 0 Then

            If temp_num > (2 ^ 16 - 1) Then
                temp_num = (2 ^ 16) - 1
            End If
        End If
        ' The denominator is log2 of the ratio plus one, so a ratio of 4 gives 3. Results above
        ' 255 become 255 and negative results become 1.
        temp_den = Log(temp_cfn / temp_cfd, 2) + 1
        Cal_prog.Value = Cal_prog.Value + 5
        If Sign(temp_den) >= 0 Then
            If temp_den > (2 ^ 8 - 1) Then
                temp_den = (2 ^ 8) - 1
            End If
        Else
            temp_den = 1
        End If
        Cal_prog.Value = Cal_prog.Value + 5

        ' The numerator goes out as hex after the limits above.
        CF_NUM_R = temp_num
        ' The conversion rounds to the nearest whole number, so 3.6 becomes 4.
        CF_DEN_R = temp_den

        Cal_prog.Value = Cal_prog.Value + 5

        Write_cmd_Send("PHA_VAR_GLSB", Hex(VAR_GLSB))
        Cal_prog.Value = Cal_prog.Value + 5

        Write_cmd_Send("CFNUM_REACTIVE", Hex(CF_NUM_R))
        Write_cmd_Send("CFDEN_REACTIVE", Hex(CF_DEN_R))
        Cal_prog.Value = 100
        Cal_prog.Visible = False
        Cal_prog.Enabled = False
    End Sub
    ''' <summary>
    ''' Second reactive stage: measures at the lower C2_Current_R and turns the shortfall against a
    ''' linear scaling of the stage 1 reading into a per-cycle offset.
    ''' </summary>
    Private Sub Calibration_Stage_2_R()
        Cal_prog.Visible = True
        Cal_prog.Enabled = True
        Cal_prog.Value = 0
        Cal_prog.Minimum = 0
        Cal_prog.Maximum = 100
        Cal_prog.Value = Cal_prog.Value + 10

        Write_cmd_Send("LINE_CYC", LINE_CYCLE)
        Cal_prog.Value = Cal_prog.Value + 10

        Write_cmd_Send("MODE1", "000A")
        Cal_prog.Value = Cal_prog.Value + 10

        Write_cmd_Send("CAL_CONTROL", "03")
        Cal_prog.Value = Cal_prog.Value + 10
        ' The single reply byte is read and the rest discarded before polling CAL_CONTROL.
        SendBuffer(0) = "X"
        SendToEnergyMeter(1)
        read_port()
        Sleep(10)
        SerialPort1.DiscardInBuffer()
        Cal_prog.Value = Cal_prog.Value + 10
        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop Until (Val(HexToBCD(GetData().Trim)) And 3) = 1
        Cal_prog.Value = Cal_prog.Value + 20
        Read_cmd_Send("PHA_VAR_RAW")
        Cal_Phase_R(2).React_Power_raw = Val(HexToBCD(GetData().Trim))

        Cal_prog.Value = Cal_prog.Value + 5

        Cal_Phase_R(2).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text)
        ' The expected raw value is the stage 1 reading scaled by the current ratio. With a stage
        ' 1 reading of 1,000,000, currents of 0.1 and 10, and a stage 2 reading of 9,800, the
        ' offset is 10,000 - 9,800 = 200.
        Dim temp_off As Double = Cal_Phase_R(1).React_Power_raw * Val(C2_Current_R.Text) / Val(C2_Current.Text) - Cal_Phase_R(2).React_Power_raw

        Cal_prog.Value = Cal_prog.Value + 5

        Cal_prog.Value = Cal_prog.Value + 10

        temp_off = temp_off / Cal_Phase_R(2).LINE_CYC_NUM
        ' Dividing by 100 line cycles would give 2. Int rounds down, so -2.5 becomes -3.
        VAR_OFF = Int(temp_off)
        Write_cmd_Send("PHA_VAR_OFF", Hex(VAR_OFF))
        Cal_prog.Value = 100
        Cal_prog.Visible = False
        Cal_prog.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes a value edited in column 5 to the meter's register, and records in MeterRegs whether
    ''' a row is monitored when column 6 changes. Grid row n maps to MeterRegs(n + 1).
    ''' </summary>
    Private Sub RegView_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles RegView.CellValueChanged
        Dim send_new_value As String = ""
        Dim len_value As Integer = 0
        ' Skipped while all_regs_update is set, so the grid refresh does not write the values it
        ' loads back to the meter.
        If all_regs_update = False Then
            If (e.RowIndex >= 0 And e.RowIndex <= num_regs) And e.ColumnIndex = 5 Then
                send_new_value = RegView("value", e.RowIndex).Value
                ' A single character such as "5" becomes "0x5". Anything lacking the prefix gets
                ' it, and the cell shows the prefixed text.
                If send_new_value.Length < 2 Then
                    send_new_value = "0x" & send_new_value
                End If
                If send_new_value.Substring(0, 2) <> "0x" Then
                    send_new_value = "0x" & send_new_value
                    RegView("value", e.RowIndex).Value = send_new_value

                End If
                len_value = send_new_value.Length
                send_new_value = "0x" & (send_new_value.Substring(2, len_value - 2)).ToUpper
                If Not (IsNumeric(HexToBCD_reg(send_new_value.Substring(2, len_value - 2)))) Then
                    Read_cmd_Send(RegView("regs", e.RowIndex).Value)
                    RegView("value", e.RowIndex).Value = GetData().Trim
                ElseIf ((len_value - 2) > ((Val((MeterRegs(e.RowIndex + 1)).RegLength)) * 2)) Then
                    MsgBox("Value Range exceeds the register length")
                    Read_cmd_Send(RegView("regs", e.RowIndex).Value)
                    RegView("value", e.RowIndex).Value = GetData().Trim
                Else
                    send_new_value = (send_new_value.Substring(2, len_value - 2))
                    Write_cmd_Send(RegView("regs", e.RowIndex).Value, send_new_value)
                End If
            End If
            ' A monitor value of 1 turns monitoring on, and anything else, including text that is
            ' not a number, turns it off.
            If ((e.RowIndex >= 0 And e.RowIndex <= num_regs) And e.ColumnIndex = 6) Then
                send_new_value = RegView("monitor", e.RowIndex).Value
                len_value = Val(send_new_value)
                If (len_value = 1) Then
                    MeterRegs(e.RowIndex + 1).RegMon = True
                Else
                    MeterRegs(e.RowIndex + 1).RegMon = False
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Switches between the register grid view and the large display, moving the refresh button to
    ''' suit each layout.
    ''' </summary>
    Private Sub Debug_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Debug_button.Click
        If RegView.Visible = False Then
            RegView.Visible = True
            RefreshAll.Visible = True
            Reg_update.Visible = False
            Nor_dis.Visible = True
            Big_dis.Visible = False
            Debug_button.Text = "Terminate Debug Mode"
            Debug_button.BackColor = Color.DarkGray
            RefreshInstantaniousData.Location = New System.Drawing.Point(324, 167)
        Else
            RegView.Visible = False
            RefreshAll.Visible = False
            Reg_update.Visible = False
            Nor_dis.Visible = False
            Big_dis.Visible = True
            Debug_button.Text = "Enter Debug Mode"
            Debug_button.BackColor = Color.Transparent
            RefreshInstantaniousData.Location = New System.Drawing.Point(324, 347)
        End If
    End Sub

    ''' <summary>
    ''' Sends the presence query and waits 200 ms for a reply. Only a reply that is exactly "QX"
    ''' counts as detection, so extra or partial bytes count as a disconnect.
    ''' </summary>
    Private Sub Meter_detect_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Meter_detect_Timer.Tick
        Dim readstuff As String = ""
        If SerialPort1.IsOpen = True Then
            SerialPort1.DiscardInBuffer()
            SendBuffer(0) = ("E")
            SendBuffer(1) = ("X")
            SendToEnergyMeter(2)
            Sleep(200)
            If SerialPort1.BytesToRead > 0 Then readstuff = SerialPort1.ReadExisting()
            If readstuff = "QX" Then
                Meter_Present.Text = "Meter Detected"
                Meter_Present.BackColor = Color.Green
                Meter_Present.ForeColor = Color.WhiteSmoke
                ' After a detection, polling slows to every two seconds.
                Meter_detect_Timer.Interval = 2000
                Meter_Present_2.Text = "Meter Detected"
                Meter_Present_2.BackColor = Color.Green
                Meter_Present_2.ForeColor = Color.WhiteSmoke
                Meter_Present_3.Text = "Meter Detected"
                Meter_Present_3.BackColor = Color.Green
                Meter_Present_3.ForeColor = Color.WhiteSmoke
                Meter_Present_4.Text = "Meter Detected"
                Meter_Present_4.BackColor = Color.Green
                Meter_Present_4.ForeColor = Color.WhiteSmoke
                serial_err = False
            Else
                Meter_Present.Text = "Meter Disconnected"
                Meter_Present.ForeColor = Color.WhiteSmoke
                Meter_Present.BackColor = Color.Red
                Meter_Present_3.Text = "Meter Disconnected"
                Meter_Present_3.ForeColor = Color.WhiteSmoke
                Meter_Present_3.BackColor = Color.Red
                Meter_Present_2.Text = "Meter Disconnected"
                Meter_Present_2.ForeColor = Color.WhiteSmoke
                Meter_Present_2.BackColor = Color.Red
                Meter_Present_4.Text = "Meter Disconnected"
                Meter_Present_4.ForeColor = Color.WhiteSmoke
                Meter_Present_4.BackColor = Color.Red

                ' On a disconnect, the data update timer stops and an "X" is sent, with any reply
                ' discarded.
                UpdateTimer.Enabled = False
                SendBuffer(0) = ("X")
                SendToEnergyMeter(1)
                Sleep(2)
                SerialPort1.DiscardInBuffer()
            End If
        End If

    End Sub

    Private Sub Freq_sel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Freq_sel.SelectedIndexChanged
        LINE_CYC_NUM.Text = Freq_sel.SelectedItem
        ' The cycle count is sent as a base-2 exponent, so 64 cycles gives 6 and 128 gives 7.
        LINE_CYCLE = Log(Val(LINE_CYC_NUM.Text), 2)
    End Sub

    ''' <summary>
    ''' Starts a single point run only when none is in progress, showing just the stage 1 and 2
    ''' boxes. Both mode buttons are disabled so the mode cannot change during a run, and
    ''' Next_Cal_Stage clears cal_in_prog at the end.
    ''' </summary>
    Private Sub Single_point_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Single_point.Click
        If Not cal_in_prog Then
            cal_in_prog = True
            mul_cal_point = False
            Cal_Stage.Text = "*Proceed with Calibration Stage 1 Initiation?" & vbCr & "*Please set the line parameters to V=" & C1_Voltage.Text & " and I=" & C1_Current.Text & " at PF=1.0" & " ." & vbCr & "*This stage calibrates Voltage Gain, Active & Apparent Power Gain, CF Pulse Rate"
            C1_Voltage.Visible = True
            C2_Voltage.Visible = True
            C2_Voltage_R.Visible = False
            C3_Voltage.Visible = False
            C4_Voltage.Visible = False
            C1_Current.Visible = True
            C2_Current.Visible = True
            C2_Current_R.Visible = False
            C3_Current.Visible = False
            C4_Current.Visible = False
            Label82.Visible = False
            Label80.Visible = False
            Label96.Visible = False
            C1_PF.Visible = True
            C2_PF.Visible = True
            C2_PF_R.Visible = False
            C3_PF.Visible = False
            C4_PF.Visible = False

            Initiate_YES.Enabled = True
            Initiate_NO.Enabled = True
            SaveAndExit.Enabled = True
            Single_point.Enabled = False
            Multi_Point.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same as Single_point_Click, but sets up the multi point run and shows the boxes for every
    ''' stage, including the reactive ones.
    ''' </summary>
    Private Sub Multi_Point_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Multi_Point.Click
        If Not cal_in_prog Then
            cal_in_prog = True
            mul_cal_point = True

            Cal_Stage.Text = "*Proceed with Active Calibration Stage 1 Initiation?" & vbCr & "*Please set the line parameters to V=" & C1_Voltage.Text & " and I=" & C1_Current.Text & " at PF=1.0" & " ." & vbCr & "*This stage calibrates Voltage Gain, Active & Apparent Power Gain, CF Pulse Rate"
            C1_Voltage.Visible = True
            C2_Voltage.Visible = True
            C2_Voltage_R.Visible = True
            C3_Voltage.Visible = True
            C4_Voltage.Visible = True
            Label82.Visible = True
            Label80.Visible = True
            Label96.Visible = True
            C1_Current.Visible = True
            C2_Current.Visible = True
            C2_Current_R.Visible = True
            C3_Current.Visible = True
            C4_Current.Visible = True
            C1_PF.Visible = True
            C2_PF.Visible = True
            C2_PF_R.Visible = True
            C3_PF.Visible = True
            C4_PF.Visible = True
            Initiate_YES.Enabled = True
            Initiate_NO.Enabled = True
            SaveAndExit.Enabled = True
            Single_point.Enabled = False
            Multi_Point.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Values up to 300 are copied to every voltage box. C1_Voltage is set before C2_Voltage_R, so
    ''' C2_Voltage_R's equality check passes when its own handler runs.
    ''' </summary>
    Private Sub Cal_V_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cal_V.TextChanged
        If Not IsNumeric(Cal_V.Text) And Cal_V.Text <> "" Then
            MsgBox("Enter a valid Calibration Voltage")
            Cal_V.Text = "240"
        ElseIf Val(Cal_V.Text) > 300 Then
            MsgBox("Calibration Voltage has to be less than Maximum Meter Voltage rating 300V")
            Cal_V.Text = "240"
        Else
            C1_Voltage.Text = Cal_V.Text
            C2_Voltage.Text = Cal_V.Text
            C2_Voltage_R.Text = Cal_V.Text
            C3_Voltage.Text = Cal_V.Text
            C4_Voltage.Text = Cal_V.Text
        End If
    End Sub

    Private Sub Cal_I_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cal_I.TextChanged
        ' The first calibration current edit also sets the maximum current to "20".
        If init_phase Then
            Max_Current.Text = "20"
            init_phase = False
        End If
        If IsNumeric(Cal_I.Text) Then
            If Val(Cal_I.Text) > Val(Max_Current.Text) Then
                MsgBox("Calibration current is more than Maximum permissible current")
                Cal_I.Text = Max_Current.Text
            Else
                ' The current is spread across the stages: 10 gives 10, 10, 0.1, 0.1 and 1.
                ' C1_Current is set first, so C2_Current_R's handler compares 0.1 against the new
                ' 10 and accepts it.
                C1_Current.Text = Cal_I.Text
                C2_Current.Text = Cal_I.Text
                C2_Current_R.Text = Val(Cal_I.Text) / 100
                C3_Current.Text = Val(Cal_I.Text) / 100
                C4_Current.Text = Val(Cal_I.Text) / 10
            End If
        ElseIf Cal_I.Text <> "" Then
            MsgBox("Enter valid Calibration current")
            Cal_I.Text = "10"
        End If
    End Sub

End Class
