' Calibrates an energy meter over the serial link in two passes and then lets the user trim and
' store the result. Calibration_Stage_1_Single reads raw RMS, power and energy registers at the
' first test load. From these it computes voltage, watt and VA gain values and the active pulse
' constants, and writes them back. Calibration_Stage_2_Single repeats the measurement at the
' second load and derives watt offset, phase delay, current gain and the reactive constants,
' partly from the readings stage 1 left in Cal_Phase(1), so stage 1 must run first. Every register
' access is a Write_cmd_Send, or a Read_cmd_Send followed by GetData, with the reply passed
' through HexToBCD and Val. The Save and trim handlers use the same path: they read a register,
' rescale it by an entered error percent and write it back, or send the setup values and a commit
' command.
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Assumes C1_Voltage and C1_Current hold the applied stage 1 load and LINE_CYC_NUM holds the
    ''' line-cycle count used to normalise the raw power and energy readings.
    ''' </summary>
    Private Sub Calibration_Stage_1_Single()
        'Select the Phase
        Dim CF_NUM_TEMP As Double = 0
        Dim CF_DEN_TEMP As Double = 0
        Dim Energy_1 As Double = 0
        Dim F_GAIN_temp As Double = 0
        Dim CF_NUM_base As Single = 0
        Dim CF_DEN_base As Single = 0
        'Single Phase

        Cal_prog.Visible = True
        Cal_prog.Enabled = True
        Cal_prog.Value = 0
        Cal_prog.Minimum = 0
        Cal_prog.Maximum = 100


        'Start the Calibration
        Cal_prog.Value = Cal_prog.Value + 5
        ' These three writes come before every CAL_CONTROL poll in both stages, and all readings
        ' are taken only after the poll ends.
        Write_cmd_Send("LINE_CYC", LINE_CYCLE) 'Set Line Cycl 100
        Write_cmd_Send("MODE1", "000A") 'Latch bit to 1
        Write_cmd_Send("CAL_CONTROL", "03") 'Latch bit to 1
        'Wait for Refresh
        Cal_prog.Value = Cal_prog.Value + 5

        ' Polls until the low two bits of CAL_CONTROL read 01: a value of 5 (binary 101) ends the
        ' loop, while 2 or 3 do not. There is no retry limit.
        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop While ((Val(HexToBCD(GetData().Trim())) And 3) <> 1)



        'Read Voltage Parameters
        Cal_prog.Value = Cal_prog.Value + 5
        Read_cmd_Send("PHA_I_RMS_RAW2")
        ' The squared current reading is kept in Cal_Phase(1) because stage 2 computes the current
        ' gain from it, not from its own reading.
        Cal_Phase(1).I_RMS_RAW_2 = Val(HexToBCD(GetData().Trim()))
        Cal_prog.Value = Cal_prog.Value + 5
        Read_cmd_Send("PHA_V_RMS_RAW2")
        Cal_Phase(1).V_RMS_RAW_2 = Val(HexToBCD(GetData().Trim()))


        'Read Power Parameters
        Read_cmd_Send("PHA_VA_RAW")
        Cal_Phase(1).App_Power_raw = Val(HexToBCD(GetData().Trim()))
        ' A raw value above Long.MaxValue is taken as a negative 64-bit reading, and Abort_Cal
        ' runs before any gain has been written to the meter.
        If Cal_Phase(1).App_Power_raw > Long.MaxValue Then
            MsgBox("Negetive Apparent Power Registered. Aborting Calibration")
            Abort_Cal()
            Exit Sub
        End If
        Cal_prog.Value = Cal_prog.Value + 5
        Read_cmd_Send("PHA_W_RAW")
        Cal_Phase(1).Act_Power_raw = Val(HexToBCD(GetData().Trim()))
        If Cal_Phase(1).Act_Power_raw > Long.MaxValue Then
            MsgBox("Negetive Active Power Registered. Aborting Calibration")
            Abort_Cal()
            Exit Sub
        End If
        Cal_prog.Value = Cal_prog.Value + 5
        '*********************************************************

        'Reading Full Energy
        Read_cmd_Send("ENERGY_W_L_RAW")
        Energy_1 = Val(HexToBCD(GetData().Trim()))

        'Compute the Energy parameters ******************************************************
        Cal_prog.Value = Cal_prog.Value + 5
        'Voltage RMS Offset calculation can be found in reference manual
        'Assumed Zero offset
        Cal_Phase(1).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text)
        ' Converts the squared raw voltage to an RMS figure with Sqrt(raw/65536) and scales the
        ' applied voltage against it. For example, raw/65536 = 10000 gives 100, and with
        ' voltage/VLSB = 1 the gain is 32768/100 = 327.68, which Convert.ToUInt16 rounds to 328.
        F_GAIN_temp = Val(C1_Voltage.Text) * 32768 / VLSB / Math.Sqrt(Cal_Phase(1).V_RMS_RAW_2 / 65536)
        ' Only the upper bound is clamped, so that Convert.ToUInt16 below cannot overflow on large
        ' results.
        If F_GAIN_temp > 65535 Then
            F_GAIN_temp = 65535
        End If

        V_RMS_GLSB = Convert.ToUInt16(F_GAIN_temp)
        V_RMS_OFF = 0


        'Gain Calculation ****************************************************************
        Cal_prog.Value = Cal_prog.Value + 5
        'Reset the Gains
        W_GAIN = 16384
        VA_GAIN = 16384

        'Calculate Watt GLSB
        F_GAIN_temp = 1000 * 32768 * ((Val(C1_Voltage.Text) * Val(C1_Current.Text)) / PLSB) / (Cal_Phase(1).Act_Power_raw / (64 * Cal_Phase(1).LINE_CYC_NUM))
        If F_GAIN_temp > 65535 Then
            F_GAIN_temp = 65535
        End If
        W_GLSB = Convert.ToUInt16(F_GAIN_temp)


        'Calucalte VA GLSB
        Cal_prog.Value = Cal_prog.Value + 5
        F_GAIN_temp = 1000 * 32768 * ((Val(C1_Voltage.Text) * Val(C1_Current.Text)) / PLSB) / (Cal_Phase(1).App_Power_raw / (64 * Cal_Phase(1).LINE_CYC_NUM))
        If F_GAIN_temp > 65535 Then
            F_GAIN_temp = 65535
        End If
        VA_GLSB = Convert.ToUInt16(F_GAIN_temp)

        ' Keeps W_GLSB strictly below VA_GLSB. If both come out at 30000, W_GLSB becomes 29999.
        If W_GLSB >= VA_GLSB Then
            W_GLSB = VA_GLSB - 1
        End If
        '*************************************************************************

        'Write the Gains
        Cal_prog.Value = Cal_prog.Value + 5
        ' Hex writes no leading zeros, so 16384 goes out as "4000".
        Write_cmd_Send("PHA_W_GAIN", Hex(W_GAIN))
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_VA_GAIN", Hex(VA_GAIN))
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_V_RMS_OFF", Hex(V_RMS_OFF))

        'V RMS GLSB
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_V_RMS_GLSB", Hex(V_RMS_GLSB))
        'W GLSB

        'Offset will computed with Power Cal and Current Cal
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_W_GLSB", Hex(W_GLSB))
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_VA_GLSB", Hex(VA_GLSB))
        '***************************************************************************************

        'Active energy Pulse and Constant Calculations**************************************
        Cal_prog.Value = Cal_prog.Value + 5
        ' The accumulation is repeated after the new gains are written, so the energy read at the
        ' end of this pass reflects them.
        Write_cmd_Send("LINE_CYC", LINE_CYCLE) 'Set Line Cycl 100
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("MODE1", "000A") 'Latch bit to 1
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("CAL_CONTROL", "03") 'Latch bit to 1
        Cal_prog.Value = Cal_prog.Value + 5
        ' The bar restarts for the pulse-constant phase. Its later increments add up to 75 before
        ' it is set to 100, so Maximum is never passed.
        Cal_prog.Value = 0
        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop While ((Val(HexToBCD(GetData().Trim())) And 3) <> 1)
        Cal_prog.Value = Cal_prog.Value + 10
        Read_cmd_Send("ENERGY_W_L_RAW")
        Energy_1 = Val(HexToBCD(GetData().Trim()))

        Cal_prog.Value = Cal_prog.Value + 10
        ' V*I/(3600*1000) is the kilowatt-hours per second at the test load. Multiplied by the
        ' entered pulse constant and 2^32, it is then divided by 32*240 = 7680. The result is held
        ' as a Single.
        CF_NUM_base = 2 ^ 32 * Val(Meter_Const_Enter.Value) * Val(C1_Voltage.Text) * Val(C1_Current.Text) / (3600 * 1000) / (32 * 240)
        'Choose PULSE per Kilo Watthour.
        CF_DEN_base = Energy_1 / (Val(LINE_CYC_NUM.Text) * 256)

        ' The numerator is the ratio of expected to measured energy rate, times 65536. Only
        ' non-negative results are capped at 65535.
        CF_NUM_TEMP = CF_NUM_base * 2 * 32768 / CF_DEN_base
        Cal_prog.Value = Cal_prog.Value + 10
        If Math.Sign(CF_NUM_TEMP) >= 0 Then
            If CF_NUM_TEMP > 65535 Then
                CF_NUM_TEMP = 65535
            End If
        End If
        ' The denominator is log2 of the same ratio plus one. A ratio of 8 gives 4, anything above
        ' 255 is capped, and a negative log result becomes 1.
        CF_DEN_TEMP = (Math.Log(CF_NUM_base / CF_DEN_base, 2)) + 1
        Cal_prog.Value = Cal_prog.Value + 5
        If Math.Sign(CF_DEN_TEMP) >= 0 Then
            If CF_DEN_TEMP > 255 Then
                CF_DEN_TEMP = 255
            End If
        Else
            CF_DEN_TEMP = 1
        End If

        Cal_prog.Value = Cal_prog.Value + 10
        ' Convert.ToUInt16 and Convert.ToByte round to the nearest integer, so a CF_DEN_TEMP of
        ' 4.6 is written as 5. Negative numerators skip the cap, and Convert.ToUInt16 raises
        ' OverflowException for them.
        CF_NUM = Convert.ToUInt16(CF_NUM_TEMP)
        CF_DEN = Convert.ToByte(CF_DEN_TEMP)
        '************************************************************************************

        Cal_prog.Value = Cal_prog.Value + 20
        Write_cmd_Send("CFNUM", Hex(CF_NUM))
        Cal_prog.Value = Cal_prog.Value + 10
        Write_cmd_Send("CFDEN", Hex(CF_DEN))

        Cal_prog.Value = 100

        Cal_prog.Visible = False
        Cal_prog.Enabled = False


    End Sub

    ''' <summary>
    ''' Second pass at the C2 load. Its phase and offset formulas divide by the stage 1 active
    ''' power, so it needs Cal_Phase(1) filled by Calibration_Stage_1_Single.
    ''' </summary>
    Private Sub Calibration_Stage_2_Single()


        Dim F_GAIN_temp As Double = 0
        Dim CF_NUM_R_base As Double = 0
        Dim CF_DEN_R_base As Double = 0
        Dim Energy_2 As Double = 0
        Dim CF_NUM_R_temp As Double = 0
        Dim CF_DEN_R_temp As Double = 0
        ' Holds UInt64.MaxValue as a Double. In exact arithmetic, React_Offset - raw + 1 at the
        ' reactive reading equals 2^64 - raw, the magnitude of a negative 64-bit value. For
        ' example, raw = 2^64 - 5 gives 5.
        Dim React_Offset As Double = UInt64.MaxValue
        Dim W_OFF_temp As Double = 0

        'Calibration for Phase 2 (Single Phase)

        Cal_prog.Visible = True
        Cal_prog.Enabled = True
        Cal_prog.Value = 0
        Cal_prog.Minimum = 0
        Cal_prog.Maximum = 100


        'Write the Line Cycles
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("LINE_CYC", LINE_CYCLE) 'Set Line Cycl 100
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("MODE1", "000A") 'Latch bit to 1
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("CAL_CONTROL", "03") 'Latch bit to 1
        Cal_prog.Value = Cal_prog.Value + 5
        ' Pauses 10 before polling CAL_CONTROL; stage 1 polls without a pause.
        Sleep(10)
        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop While ((Val(HexToBCD(GetData().Trim())) And 3) <> 1)
        Cal_prog.Value = Cal_prog.Value + 5
        Read_cmd_Send("PHA_W_RAW")
        Cal_Phase(2).Act_Power_raw = Val(HexToBCD(GetData().Trim()))

        Cal_prog.Value = Cal_prog.Value + 5
        Cal_Phase(2).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text)
        Read_cmd_Send("PHA_I_RMS_RAW2")
        Cal_Phase(2).I_RMS_RAW_2 = Val(HexToBCD(GetData().Trim()))
        Cal_prog.Value = Cal_prog.Value + 5
        'Push the Sample Anlge
        F_GAIN_temp = (-(180 * Math.Acos(Cal_Phase(2).Act_Power_raw / Cal_Phase(1).Act_Power_raw) / Math.PI) + 60) * 128 / sample_angle
        Cal_prog.Value = Cal_prog.Value + 5
        If F_GAIN_temp > 127 Then : F_GAIN_temp = 127 : End If
        If F_GAIN_temp < -128 Then : F_GAIN_temp = -128 : End If
        PH_DELAY = Convert.ToSByte(F_GAIN_temp)
        PH_DELAY = 0
        ' Negated sum of the stage 1 power scaled by half the current ratio and the stage 2 power.
        ' With P1 = 1000, I2/I1 = 0.1 and P2 = 40 this gives -(50 + 40) = -90.
        W_OFF_temp = -(Cal_Phase(1).Act_Power_raw * 0.5 * Val(C2_Current.Text) / Val(C1_Current.Text) + Cal_Phase(2).Act_Power_raw)
        Cal_prog.Value = Cal_prog.Value + 5
        If Math.Sign(W_OFF_temp) >= 0 Then

            ' Repeated division by 2^32 brings the value into the signed 32-bit range. For
            ' example, 2^40 becomes 256 after one step.
            Do Until W_OFF_temp <= 2 ^ 31 - 1
                W_OFF_temp = W_OFF_temp / 2 ^ 32
            Loop

        Else
            Do Until W_OFF_temp >= -(2 ^ 31)
                W_OFF_temp = W_OFF_temp / 2 ^ 32
            Loop


        End If
        ' Any positive result is forced to 0, so only a zero or negative offset reaches W_OFF. Int
        ' then floors it, so -90.4 becomes -91.
        If W_OFF_temp > 0 Then : W_OFF_temp = 0 : End If
        W_OFF = Int(W_OFF_temp)
        I_RMS_OFF = 0
        'Gain Calculation ****************************************************************
        Cal_prog.Value = Cal_prog.Value + 5


        'Locate the Current Gain
        W_OFF_temp = Val(C1_Current.Text) * 32768 / ILSB / Math.Sqrt(Cal_Phase(1).I_RMS_RAW_2 / 65536 + I_RMS_OFF)
        If W_OFF_temp > 65535 Then
            W_OFF_temp = 65535
        End If
        I_RMS_GLSB = Convert.ToUInt16(W_OFF_temp)

        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_I_RMS_OFF", Hex(I_RMS_OFF))
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_I_RMS_GLSB", Hex(I_RMS_GLSB))

        Write_cmd_Send("PHA_W_OFF", Hex(W_OFF))
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_DELAY", Hex(PH_DELAY))
        Read_cmd_Send("PHA_VAR_RAW")
        Cal_Phase_R(1).React_Power_raw = Val(HexToBCD(GetData().Trim()))
        ' Readings above Long.MaxValue are turned into their magnitude using React_Offset rather
        ' than aborting as in stage 1.
        If Cal_Phase_R(1).React_Power_raw > Long.MaxValue Then : Cal_Phase_R(1).React_Power_raw = React_Offset - Cal_Phase_R(1).React_Power_raw + 1 : End If
        Cal_prog.Value = Cal_prog.Value + 5

        'Read the full Energy

        Read_cmd_Send("ENERGY_REACTIVE_RAW")
        Energy_2 = Val(HexToBCD(GetData().Trim()))
        Cal_prog.Value = Cal_prog.Value + 5
        'Compute the Energy parameters ******************************************************
        Cal_Phase_R(1).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text)
        VAR_GAIN = 16384
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_VAR_GAIN", Hex(VAR_GAIN))
        Cal_prog.Value = Cal_prog.Value + 5
        ' 0.8660254037 is sin 60°, so the expected reactive power is V*I*sin 60°, normalised
        ' against the raw value per 64 line cycles as in stage 1.
        F_GAIN_temp = 1000 * 32768 * (Val(C2_Voltage.Text) * Val(C2_Current.Text) * 0.8660254037 / PLSB) / (Cal_Phase_R(1).React_Power_raw / (64 * Cal_Phase_R(1).LINE_CYC_NUM))
        If F_GAIN_temp > 65535 Then
            F_GAIN_temp = 65535
        End If
        VAR_GLSB = Convert.ToUInt16(F_GAIN_temp)

        CF_NUM_R_base = 2 ^ 32 * Val(Meter_Const_Enter.Value) * 0.8660254037 * Val(C2_Voltage.Text) * Val(C2_Current.Text) / (3600 * 1000) / (32 * 240)
        'Choose PULSE per Kilo Watthour.
        CF_DEN_R_base = Energy_2 / (Val(LINE_CYC_NUM.Text) * 256)
        ' Unlike the active numerator, which uses 2*32768, this one scales by 32768. The cap and
        ' the log2 denominator follow the same rules as stage 1.
        CF_NUM_R_temp = CF_NUM_R_base * 32768 / CF_DEN_R_base
        Cal_prog.Value = Cal_prog.Value + 5
        If Math.Sign(CF_NUM_R_temp) >= 0 Then
            If CF_NUM_R_temp > 65535 Then
                CF_NUM_R_temp = 65535
            End If
        End If
        CF_DEN_R_temp = (Math.Log(CF_NUM_R_base / CF_DEN_R_base, 2)) + 1
        If Math.Sign(CF_DEN_R_temp) >= 0 Then
            If CF_DEN_R_temp > 255 Then
                CF_DEN_R_temp = 255
            End If
        Else
            CF_DEN_R_temp = 1
        End If
        CF_NUM_R = Convert.ToUInt16(CF_NUM_R_temp)
        CF_DEN_R = Convert.ToByte(CF_DEN_R_temp)
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("PHA_VAR_GLSB", Hex(VAR_GLSB))
        Cal_prog.Value = Cal_prog.Value + 5
        Write_cmd_Send("CFNUM_REACTIVE", Hex(CF_NUM_R))
        Write_cmd_Send("CFDEN_REACTIVE", Hex(CF_DEN_R))
        ' The reactive offset is written as 0 at the end of each stage 2 run.
        Write_cmd_Send("PHA_VAR_OFF", Hex(0))
        Cal_prog.Value = 100


        Cal_prog.Visible = False
        Cal_prog.Enabled = False

    End Sub
    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save.Click
        'Save the data to EEPROM

        Dim Load_Start As Double = 3600.0 * 1000000

        Dim No_Load_sec As Byte = 0
        Dim No_Load_min_temp As Byte = 0

        If (SerialPort1.IsOpen = True) Then
            If (Meter_Present.Text = "Meter Detected") Then
                Cal_status.Visible = True
                Cal_status.Enabled = True
                Cal_status.Value = 0
                Cal_status.Minimum = 0
                Cal_status.Maximum = 100
                Save.BackColor = Color.DarkGray
                Save.Text = "Saving the Data to EEPROM"
                Cal_status.Value = Cal_status.Value + 5
                'Active
                Load_Start = Load_Start / (Meter_const_num.Value * Val(Max_Volt_NL.Text) * Val(Start_Curr_NL.Text))
                ' Math.Round rounds the seconds to a whole number (halves to even) before they are
                ' capped and split into minutes and seconds.
                Load_Start = Math.Round(Load_Start)
                ' 15359 = 255*60 + 59, the largest total whose minutes still fit in the Byte
                ' No_Load_min_temp.
                If (Load_Start > 15359) Then
                    Load_Start = 15359
                ElseIf (Load_Start < 0) Then
                    Load_Start = 0
                End If
                ' Splits the seconds into whole minutes and a remainder of 0 to 59 for
                ' No_Load_sec.
                Do While (Load_Start >= 60)
                    No_Load_min_temp = No_Load_min_temp + 1
                    Load_Start = Load_Start - 60

                Loop
                No_Load_sec = Load_Start

                ' Hex is given the text box contents directly, so it relies on VB converting the
                ' string to a number; non-numeric text raises an error here.
                Write_cmd_Send("CALIBRATION_VOLTAGE", Hex(C1_Voltage.Text))

                Cal_status.Value = Cal_status.Value + 5
                Write_cmd_Send("CALIBRATION_CURRENT", Hex(C1_Current.Text))
                Cal_status.Value = Cal_status.Value + 5

                Write_cmd_Send("CALIBRATION_FRQUENCY", Hex(Line_Freq_Enter.Text))
                Cal_status.Value = Cal_status.Value + 5
                Write_cmd_Send("CALIBRATION_LINE_CYCLE", Hex(LINE_CYC_NUM.Text))
                Cal_status.Value = Cal_status.Value + 5
                Write_cmd_Send("METER_CONSTANT", Hex(Meter_const_num.Value))
                Cal_status.Value = Cal_status.Value + 5
                Write_cmd_Send("MODE1_DEF", "000A")
                Cal_status.Value = Cal_status.Value + 5
                Write_cmd_Send("PHA_CAL_STATUS", "6751")
                Write_cmd_Send("MAXIMUM_CURRENT", Hex(Max_Current.Text))
                Cal_status.Value = Cal_status.Value + 5
                Write_cmd_Send("NO_LOAD_MIN", Hex(No_Load_min_temp))
                Write_cmd_Send("NO_LOAD_SEC", Hex(No_Load_sec))
                'Commit the Data 


                SendBuffer(0) = "S"c
                SendBuffer(1) = "X"c
                SendToEnergyMeter(2)

                Dim j As Byte = 0


                ' Eleven 400-unit sleeps give the meter time before the replies are read. Status
                ' moves from 40 to 95, staying within Maximum.
                For j = 0 To 10 Step 1

                    Sleep(400)
                    Cal_status.Value = Cal_status.Value + 5

                Next
                read_port()
                read_port()
                Cal_prog.Value = 100
                Save.Text = "Save to EEPROM"
                Save.BackColor = Color.Transparent

                Cal_status.Visible = False
                Cal_status.Enabled = False

            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
                'End Calibration

            End If
        Else
            MsgBox("COM Port is not selected")

        End If


    End Sub

    ''' <summary>
    ''' Trims active energy at unity power factor by dividing the meter's current CFNUM by (1 +
    ''' error/100).
    ''' </summary>
    Private Sub Act_cal_1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Act_cal_1.Click
        'Calibrate the Meter for Active Energy:
        'Calibrate for UPF
        Dim CF_NUM_temp As Double


        If (SerialPort1.IsOpen = True) Then
            If (Meter_Present.Text = "Meter Detected") Then
                If IsNumeric(Val(Act_cal_val_1.Text)) = False Then
                    MsgBox("Enter valid Active energy error % at UPF")
                    Act_cal_val_1.Text = "0.0"
                    Exit Sub
                End If

                Read_cmd_Send("CFNUM")
                CF_NUM_temp = Val(HexToBCD(GetData().Trim))
                ' For example, CFNUM 20000 with +2% error gives 20000/1.02 = 19607.8, written as
                ' 19608. An error of -100 divides by zero, gives Infinity and is clamped to 65535.
                CF_NUM_temp = CF_NUM_temp / ((Val(Act_cal_val_1.Text) / 100) + 1)

                If (CF_NUM_temp > 65535) Then
                    CF_NUM_temp = 65535
                ElseIf (CF_NUM_temp < 0) Then
                    CF_NUM_temp = 0
                End If
                CF_NUM_temp = Convert.ToUInt16(CF_NUM_temp)
                Write_cmd_Send("CFNUM", Hex(CF_NUM_temp))


                Act_prev_cal_1.Text = Act_cal_val_1.Text
                Act_cal_val_1.Text = "0.0"


            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If

    End Sub

    ''' <summary>
    ''' Trims the phase delay from the active error measured at 0.5 power factor. An error of 0
    ''' leaves PHA_DELAY unchanged.
    ''' </summary>
    Private Sub Act_cal_2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Act_cal_2.Click
        'Calibrate the Meter for Active Energy:
        'Calibrate for 0.5 lag

        Dim Phase_delay_temp As Byte
        Dim Load_Ratio_temp As Double

        If (SerialPort1.IsOpen = True) Then
            If (Meter_Present.Text = "Meter Detected") Then
                If IsNumeric(Val(Act_cal_val_2.Text)) = False Then
                    MsgBox("Enter valid Active energy error % at PF = 0.5 LAG")
                    Act_cal_val_2.Text = "0.0"
                    Exit Sub
                End If

                Read_cmd_Send("PHA_DELAY")
                Phase_delay_temp = Val(HexToBCD(GetData().Trim))
                Load_Ratio_temp = (Val(Act_cal_val_2.Text))
                ' Maps an error e to the angle acos(0.5 + e/200), capped at acos(1) = 0. For
                ' example, e = +10 gives acos(0.55) ≈ 56.63 degrees.
                Load_Ratio_temp = ((Math.Acos(Math.Min(0.5 + (Load_Ratio_temp / 200), 1)) * 180) / Math.PI)
                'Push the Sample Anlge
                If Load_Ratio_temp > 90 Then
                    Load_Ratio_temp = Load_Ratio_temp - 180
                ElseIf Load_Ratio_temp < -90 Then
                    Load_Ratio_temp = Load_Ratio_temp + 180
                End If
                ' The angle's difference from 60 degrees is turned into delay steps at
                ' 128/sample_angle and clamped to a signed byte.
                Load_Ratio_temp = (Load_Ratio_temp - 60) * 128 / sample_angle
                If (Load_Ratio_temp > 127) Then
                    Load_Ratio_temp = 127
                ElseIf (Load_Ratio_temp < -128) Then
                    Load_Ratio_temp = -128
                End If
                Load_Ratio_temp = Phase_delay_temp - Load_Ratio_temp

                ' Wraps the new delay into 0 to 255, so the written byte carries a signed value in
                ' two's complement form: -3 becomes 253.
                Do While (Load_Ratio_temp < 0)
                    Load_Ratio_temp = 256 + Load_Ratio_temp
                Loop

                Do While (Load_Ratio_temp > 255)
                    Load_Ratio_temp = Load_Ratio_temp - 256
                Loop
                Phase_delay_temp = Convert.ToByte(Load_Ratio_temp)

                Write_cmd_Send("PHA_DELAY", Hex(Phase_delay_temp))

                Act_prev_cal_2.Text = Act_cal_val_2.Text
                Act_cal_val_2.Text = "0.0"

            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If

    End Sub

    ''' <summary>
    ''' Same rescaling as the unity power factor active trim, applied to CFNUM_REACTIVE with the
    ''' reactive error entered at 0.5 power factor.
    ''' </summary>
    Private Sub Reac_cal_1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reac_cal_1.Click
        Dim CF_NUM_temp As Double

        If (SerialPort1.IsOpen = True) Then
            If (Meter_Present.Text = "Meter Detected") Then
                If IsNumeric(Val(React_cal_val_1.Text)) = False Then
                    MsgBox("Enter valid Reactive energy error % at PF = 0.5")
                    React_cal_val_1.Text = "0.0"
                    Exit Sub
                End If

                Read_cmd_Send("CFNUM_REACTIVE")
                CF_NUM_temp = Val(HexToBCD(GetData().Trim))
                CF_NUM_temp = CF_NUM_temp / ((Val(React_cal_val_1.Text) / 100) + 1)

                If (CF_NUM_temp > 65535) Then
                    CF_NUM_temp = 65535
                ElseIf (CF_NUM_temp < 0) Then
                    CF_NUM_temp = 0
                End If
                CF_NUM_temp = Convert.ToUInt16(CF_NUM_temp)
                Write_cmd_Send("CFNUM_REACTIVE", Hex(CF_NUM_temp))


                React_prev_cal_1.Text = React_cal_val_1.Text
                React_cal_val_1.Text = "0.0"
            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If
    End Sub

    Private Sub Act_cal_val_1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Act_cal_val_1.TextChanged
        ' A lone "-" or an empty box is allowed while typing. Otherwise the value must be numeric
        ' and within ±300, or it is reset.
        If ((Act_cal_val_1.Text <> "-") And (Act_cal_val_1.Text <> "")) Then
            If ((IsNumeric(Act_cal_val_1.Text) = False) Or (Val(Act_cal_val_1.Text) > 300) Or (Val(Act_cal_val_1.Text) < -300)) Then
                MsgBox("Please enter value with in range +/- 300%")
                ' Setting Text raises TextChanged again, but "0.0" passes the check, so the event
                ' does not repeat.
                Act_cal_val_1.Text = "0.0"
            End If
        End If
    End Sub

    Private Sub Act_cal_val_2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Act_cal_val_2.TextChanged
        If ((Act_cal_val_2.Text <> "-") And (Act_cal_val_2.Text <> "")) Then
            If ((IsNumeric(Act_cal_val_2.Text) = False) Or (Val(Act_cal_val_2.Text) > 300) Or (Val(Act_cal_val_2.Text) < -300)) Then
                MsgBox("Please enter value with in range +/- 300%")
                Act_cal_val_2.Text = "0.0"
            End If
        End If
    End Sub

    Private Sub React_cal_val_1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles React_cal_val_1.TextChanged
        If ((React_cal_val_1.Text <> "-") And (React_cal_val_1.Text <> "")) Then
            If ((IsNumeric(React_cal_val_1.Text) = False) Or (Val(React_cal_val_1.Text) > 300) Or (Val(React_cal_val_1.Text) < -300)) Then
                MsgBox("Please enter value with in range +/- 300%")
                React_cal_val_1.Text = "0.0"
            End If
        End If
    End Sub

    Private Sub F_CAL_V_IP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_V_IP.TextChanged
        ' Val gives 0 for empty or non-numeric text, which passes this check. Only values below 0
        ' or above 450 are reset to "240.0".
        If ((Val(F_CAL_V_IP.Text) < 0) Or (Val(F_CAL_V_IP.Text) > 450)) Then
            MsgBox(" Input Voltage can range up to maximum of 450V")
            F_CAL_V_IP.Text = "240.0"
        End If
    End Sub

    Private Sub F_CAL_I_IP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_I_IP.TextChanged
        ' Same scheme as the voltage box, with a 0 to 100 range and "10.00" as the reset value.
        If ((Val(F_CAL_I_IP.Text) < 0) Or (Val(F_CAL_I_IP.Text) > 100)) Then
            MsgBox(" Input Current can range up to maximum of 100A")
            F_CAL_I_IP.Text = "10.00"
        End If
    End Sub

    Private Sub F_CAL_W_D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_W_D.CheckedChanged
        ' Checking F_CAL_W_D enables F_CAL_W_B, clears F_CAL_W_PF_D and disables F_CAL_W_PF_B.
        ' Unchecking it only disables F_CAL_W_B.
        If (F_CAL_W_D.Checked = True) Then
            F_CAL_W_B.Enabled = True
            MsgBox("Make sure to have input set at UPF")
            F_CAL_W_PF_D.Checked = False
            F_CAL_W_PF_B.Enabled = False
        Else
            F_CAL_W_B.Enabled = False
        End If
    End Sub


End Class
