' Runs a four-stage calibration of an energy meter over the serial link and saves the result to
' the meter. Each stage sets up the progress bar and writes LINE_CYC, MODE1 and CAL_CONTROL. It
' then polls CAL_CONTROL until its low two bits read 1, reads raw registers through Read_cmd_Send
' and GetData, derives register values and writes them back with Write_cmd_Send. Stage 1 fills
' Cal_Phase(1), the reference that stages 2, 3 and 4 compare their own readings against, so it has
' to run first. The TextChanged handlers keep the entered voltages, currents and power factors
' within the relations those formulas assume. SaveAndExit then stores the calibration settings.
Imports System.IO.Ports


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads everything at the stage 1 voltage and current into Cal_Phase(1), derives V_RMS_GLSB,
    ''' W_GLSB and VA_GLSB from it, writes the gain and offset registers, and ends by repeating the
    ''' three opening writes to start a new calibration run.
    ''' </summary>
    Private Sub Calibration_Stage_1()

        Dim V_2, Act_Eng_Reg As Double

        Act_Eng_Reg = 0

        Cal_prog.Visible = True : Cal_prog.Enabled = True : Cal_prog.Value = 0 : Cal_prog.Minimum = 0 : Cal_prog.Maximum = 100
        Cal_prog.Value += 5

        ' The same three writes, in this order, open every stage. Stage 1 also repeats them at its
        ' end.
        Write_cmd_Send("LINE_CYC", CStr(LINE_CYCLE))
        Write_cmd_Send("MODE1", "000A")  'Outputs Disabled, IRQ Enabled :: For no interrupts ::000E
        Write_cmd_Send("CAL_CONTROL", "03") 'Starts Calibration @ Phase1 ::

        Cal_prog.Value += 5
        ' Spins with no delay or limit until the low two bits of CAL_CONTROL read 1. The raw reads
        ' below run only after that state has been seen.
        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop Until (Val(HexToBCD(GetData.Trim)) And &H3) = &H1
        Cal_prog.Value += 10

        Read_cmd_Send("PHA_I_RMS_RAW2") : Cal_Phase(1).I_RMS_RAW_2 = Val(HexToBCD(GetData.Trim))

        Cal_prog.Value += 5
        Read_cmd_Send("PHA_V_RMS_RAW2") : Cal_Phase(1).V_RMS_RAW_2 = Val(HexToBCD(GetData.Trim))

        Cal_prog.Value += 5
        Read_cmd_Send("PHA_VA_RAW") : Cal_Phase(1).App_Power_raw = Val(HexToBCD(GetData.Trim))
        ' The raw value comes from an unsigned parse, so a 64-bit reading with its top bit set
        ' lands above Long.MaxValue. The message treats that as a negative power, and the stage
        ' stops through Abort_Cal before any register is written.
        If Cal_Phase(1).App_Power_raw > Long.MaxValue Then
            MsgBox("Negetive Apparent Power Registered. Aborting Calibration")
            Abort_Cal()
            Exit Sub
        End If

        Cal_prog.Value += 5
        Read_cmd_Send("PHA_W_RAW") : Cal_Phase(1).Act_Power_raw = Val(HexToBCD(GetData.Trim))
        If Cal_Phase(1).Act_Power_raw > Long.MaxValue Then
            MsgBox("Negetive Active Power Registered. Aborting Calibration")
            Abort_Cal()
            Exit Sub
        End If

        Cal_prog.Value += 5

        Read_cmd_Send("ENERGY_W_L_RAW") : Act_Eng_Reg = Val(HexToBCD(GetData.Trim))
        Cal_prog.Value += 5

        Cal_prog.Value += 5
        ' This cycle count from the text box becomes the divisor for W_GLSB and VA_GLSB below, and
        ' stage 3 reads its own copy the same way.
        Cal_Phase(1).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text)

        '******************************************************************************************************************************************************************

        ''''''
        'Calibration of Register CTRL1.V_RMS_GLSB
        V_2 = (Val(C1_Voltage.Text) * 32768.0F / VLSB) / Math.Sqrt(Cal_Phase(1).V_RMS_RAW_2 / 65536)
        ' V_2 is the voltage in VLSB units times 32768, divided by the RMS count. For a squared
        ' reading of 65536 × 100², the root is 100. The value is clamped because Convert.ToUInt16
        ' throws above 65535; below that it rounds to the nearest whole number.
        If V_2 > 65535 Then V_2 = 65535
        V_RMS_GLSB = Convert.ToUInt16(V_2)
        'Calibration of Register CTRL2.V_RMS_OFF
        V_RMS_OFF = 0

        ''''''
        'STAND_W Data has to be typ[ped in manually in advanced mode, it is a high risk register

        ''''''
        'Calibration of Register CTRL2.W_GAIN
        W_GAIN = &H4000S
        If W_GAIN = 0 Then W_GAIN = &H4000S

        ''''''
        'Calibration of Register CTRL2.VA_GAIN
        V_2 = (STD_VA * Val(C1_Voltage.Text) * Val(C1_Current.Text) * &H4000S) / Cal_Phase(1).App_Power_raw
        If V_2 > 65535 Then V_2 = 65535
        VA_GAIN = &H4000S
        If VA_GAIN = 0 Then VA_GAIN = &H4000S

        'Calibration of Register CTRL1.W_GLSB
        V_2 = 32768000.0 * (Val(C1_Voltage.Text) * Val(C1_Current.Text) / PLSB) / (Cal_Phase(1).Act_Power_raw / (64 * Cal_Phase(1).LINE_CYC_NUM))
        If V_2 > 65535 Then V_2 = 65535
        W_GLSB = Convert.ToUInt16(V_2)

        'Calibration of Register CTRL2.VA_GLSB
        V_2 = 32768000.0 * (Val(C1_Voltage.Text) * Val(C1_Current.Text) / PLSB) / (Cal_Phase(1).App_Power_raw / (64 * Cal_Phase(1).LINE_CYC_NUM))
        If V_2 > 65535 Then V_2 = 65535
        VA_GLSB = Convert.ToUInt16(V_2)
        ' Keeps W_GLSB strictly below VA_GLSB. If both clamp to 65535, W_GLSB becomes 65534.
        If W_GLSB >= VA_GLSB Then W_GLSB = VA_GLSB - 1
        Cal_prog.Value += 5
        ' W_GAIN and VA_GAIN go out as the fixed &H4000 (16384), whatever the readings were.
        Write_cmd_Send("PHA_W_GAIN", Hex(W_GAIN)) : Cal_prog.Value += 5
        Write_cmd_Send("PHA_VA_GAIN", Hex(VA_GAIN)) : Cal_prog.Value += 5

        Write_cmd_Send("PHA_V_RMS_OFF", Hex(V_RMS_OFF)) : Cal_prog.Value += 5
        Write_cmd_Send("PHA_V_RMS_GLSB", Hex(V_RMS_GLSB)) : Cal_prog.Value += 5

        Write_cmd_Send("PHA_W_GLSB", Hex(W_GLSB)) : Cal_prog.Value += 5
        Write_cmd_Send("PHA_VA_GLSB", Hex(VA_GLSB)) : Cal_prog.Value += 5

        ' Starts one more run with the new gains in place, repeating the opening writes.
        Write_cmd_Send("LINE_CYC", CStr(LINE_CYCLE)) : Cal_prog.Value += 5
        Write_cmd_Send("MODE1", "000A") : Cal_prog.Value += 5
        Write_cmd_Send("CAL_CONTROL", "03") : Cal_prog.Value += 5

        Cal_prog.Visible = False
        Cal_prog.Enabled = False
    End Sub
    ''' <summary>
    ''' Measures active power at the stage 2 power factor and compares it with stage 1 to set
    ''' PH_DELAY. It then restarts calibration with the new delay.
    ''' </summary>
    Private Sub Calibration_Stage_2()
        Dim Delay_Samples As Double
        Dim Count As Integer
        'Calibration of Register CTRL1.PH_DELAY
        Count = 0

        ' Sends the single byte X, waits 100 ms, and drops whatever came back, so the next
        ' Read_cmd_Send does not pick up that reply.
        SendBuffer(0) = "X"c
        SendToEnergyMeter(1)
        Sleep(100)
        SerialPort1.DiscardInBuffer()

        Cal_prog.Visible = True : Cal_prog.Enabled = True : Cal_prog.Value = 0 : Cal_prog.Minimum = 0 : Cal_prog.Maximum = 100

        Cal_prog.Value += 5

        Write_cmd_Send("LINE_CYC", CStr(LINE_CYCLE)) : Cal_prog.Value += 10
        Write_cmd_Send("MODE1", "000A") : Cal_prog.Value += 10  'Outputs Disabled, IRQ Enabled :: For no interrupts ::000E
        Write_cmd_Send("CAL_CONTROL", "03") : Cal_prog.Value += 10  'Starts Calibration @ Phase1

        Sleep(10)

        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop Until (Val(HexToBCD(GetData.Trim)) And &H3) = &H1 : Cal_prog.Value += 20

        Read_cmd_Send("PHA_W_RAW") : Cal_Phase(2).Act_Power_raw = Val(HexToBCD(GetData.Trim)) : Cal_prog.Value += 10
        Cal_Phase(2).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text)

        ' Compares stage 2 active power with stage 1. A ratio of 0.5 gives acos of 60 degrees and
        ' so a delay of 0. A ratio of 0.6 gives about 53.13 degrees, so the value is +6.87 times
        ' 128 / sample_angle.
        Delay_Samples = ((-(180 * Math.Acos(Cal_Phase(2).Act_Power_raw / Cal_Phase(1).Act_Power_raw) / (Math.PI))) + 60) * 128 / sample_angle : Cal_prog.Value += 10

        ' Convert.ToSByte throws outside -128..127, so the delay is held to that range first.
        ' Inside the range it rounds, so 6.4 becomes 6.
        If Delay_Samples > 127 Then Delay_Samples = 127
        If Delay_Samples < -128 Then Delay_Samples = -128

        PH_DELAY = Convert.ToSByte(Delay_Samples)
        ' Hex of a negative SByte gives its two's-complement digits: -2 is sent as FE.
        Write_cmd_Send("PHA_DELAY", Hex(PH_DELAY))

        ' The loop starts at 4 and the first pass leaves Count at 3. The Loop While test then ends
        ' it, so CAL_CONTROL is restarted and polled once here.
        Sleep(1500)
        Count = 4
        Do

            Write_cmd_Send("CAL_CONTROL", "03") : Cal_prog.Value += 10  'Starts Calibration @ Phase1
            Sleep(10)

            Do
                Read_cmd_Send("CAL_CONTROL")
            Loop Until (Val(HexToBCD(GetData.Trim)) And &H3) = &H1 : Cal_prog.Value += 5

            Count -= 1
        Loop While Count <= 0

        Cal_prog.Value = 100

        Cal_prog.Visible = False
        Cal_prog.Enabled = False
    End Sub
    ''' <summary>
    ''' Measures active power at the lower stage 3 current and sets W_OFF to the shortfall from
    ''' stage 1's power scaled down by the current ratio, per line cycle.
    ''' </summary>
    Private Sub Calibration_Stage_3()
        Dim Act_Power_Off_RAW As Double
        'Calibration of Register CTRL2.W_OFF

        Cal_prog.Visible = True : Cal_prog.Enabled = True : Cal_prog.Value = 0 : Cal_prog.Minimum = 0 : Cal_prog.Maximum = 100

        Cal_prog.Value += 5

        Write_cmd_Send("LINE_CYC", CStr(LINE_CYCLE)) : Cal_prog.Value += 10
        Write_cmd_Send("MODE1", "000A") : Cal_prog.Value += 10  'Outputs Disabled, IRQ Enabled :: For no interrupts ::000E
        Write_cmd_Send("CAL_CONTROL", "03") : Cal_prog.Value += 10  'Starts Calibration @ Phase1

        Sleep(10)
        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop Until (Val(HexToBCD(GetData.Trim)) And &H3) = &H1 : Cal_prog.Value += 10

        Read_cmd_Send("PHA_W_RAW") : Cal_Phase(3).Act_Power_raw = Val(HexToBCD(GetData.Trim)) : Cal_prog.Value += 10
        Cal_Phase(3).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text) : Cal_prog.Value += 10

        ' If stage 1 read 1,000,000 at 10 A and stage 3 runs at 0.1 A, the scaled figure is
        ' 10,000. A stage 3 reading of 9,800 leaves 200, which over 50 cycles gives 4.
        Act_Power_Off_RAW = ((Cal_Phase(1).Act_Power_raw * Val(C3_Current.Text)) / (Val(C1_Current.Text))) - Cal_Phase(3).Act_Power_raw
        Cal_prog.Value += 20

        Act_Power_Off_RAW /= Cal_Phase(3).LINE_CYC_NUM
        ' Int rounds toward negative infinity, so -3.5 becomes -4, not -3.
        W_OFF = Int(Act_Power_Off_RAW)
        Write_cmd_Send("PHA_W_OFF", Hex(W_OFF))

        Cal_prog.Value = 100
        Cal_prog.Visible = False
        Cal_prog.Enabled = False
    End Sub
    ''' <summary>
    ''' Works out I_RMS_OFF and I_RMS_GLSB from the stage 1 and stage 4 current readings. After a
    ''' second wait it derives CF_NUM and CF_DEN from the energy register, then writes CF_ENG and
    ''' STAND_W from the meter constant.
    ''' </summary>
    Private Sub Calibration_Stage_4()
        Dim Theoretical_Rate, Actual_Rate, CF_NUM_temp, CF_DEN_temp, Act_Eng_Q1_Q4_RAW As Double
        Dim V_2 As Double

        Cal_prog.Visible = True : Cal_prog.Enabled = True : Cal_prog.Value = 0 : Cal_prog.Minimum = 0 : Cal_prog.Maximum = 100
        Cal_prog.Value += 5

        Write_cmd_Send("LINE_CYC", CStr(LINE_CYCLE)) : Cal_prog.Value += 10
        Write_cmd_Send("MODE1", "000A") : Cal_prog.Value += 10  'Outputs Disabled, IRQ Enabled :: For no interrupts ::000E
        Write_cmd_Send("CAL_CONTROL", "03") : Cal_prog.Value += 10  'Starts Calibration @ Phase1

        Sleep(10)

        Do
            Read_cmd_Send("CAL_CONTROL")
        Loop Until (Val(HexToBCD(GetData.Trim)) And &H3) = &H1 : Cal_prog.Value += 20

        'Calibration of I_RMS_OFF
        Read_cmd_Send("PHA_I_RMS_RAW2") : Cal_Phase(4).I_RMS_RAW_2 = Val(HexToBCD(GetData.Trim)) : Cal_prog.Value += 10
        Read_cmd_Send("PHA_V_RMS_RAW2") : Cal_Phase(4).V_RMS_RAW_2 = Val(HexToBCD(GetData.Trim)) : Cal_prog.Value += 10

        Read_cmd_Send("PHA_W_RAW") : Cal_Phase(4).Act_Power_raw = Val(HexToBCD(GetData.Trim)) : Cal_prog.Value += 5

        Cal_Phase(4).LINE_CYC_NUM = Val(LINE_CYC_NUM.Text)

        ' Suppose each squared reading is k·I² + o. Then (I1raw - I4raw)/((C1/C4)² - 1) equals
        ' k·C4², and subtracting I4raw leaves -o; dividing by 65536 gives the offset in RMS²
        ' units. With C1 = 10 and C4 = 1 the divisor is 99. C4 equal to C1 would make it zero,
        ' which C4_Current_TextChanged prevents.
        V_2 = (((Cal_Phase(1).I_RMS_RAW_2 - Cal_Phase(4).I_RMS_RAW_2) / (((Val(C1_Current.Text) / Val(C4_Current.Text)) ^ 2) - 1)) - Cal_Phase(4).I_RMS_RAW_2) / 65536
        If Math.Sign(V_2) < 0 Then
            ' Keeps dividing by 65536 until the value fits the signed 16-bit range: -32768..32767.
            Do While V_2 < -32768
                V_2 = V_2 / 65536
            Loop
        Else
            Do While V_2 > 32767
                V_2 = V_2 / 65536
            Loop
        End If
        I_RMS_OFF = Int(V_2) : Cal_prog.Value += 5

        'Calibration of Register CTRL2.I_RMS_GLSB
        V_2 = ((Val(C1_Current.Text) * 32768.0F / ILSB) / Math.Sqrt((Cal_Phase(1).I_RMS_RAW_2 / 65536) + (I_RMS_OFF)))

        ' The offset found above is added back under the root before the gain ratio is taken. The
        ' gain is clamped to 16 bits as in stage 1.
        If V_2 > 65535 Then V_2 = 65535
        I_RMS_GLSB = Convert.ToUInt16(V_2) : Cal_prog.Value += 5

        Write_cmd_Send("PHA_I_RMS_OFF", Hex(I_RMS_OFF)) : Cal_prog.Value += 5
        Write_cmd_Send("PHA_I_RMS_GLSB", Hex(I_RMS_GLSB))

        Cal_prog.Value = 100
        ' The bar is reset to 0 for the energy half of the stage.
        Cal_prog.Value = 0

        ' No new start is written here. This waits for the low bits of CAL_CONTROL to read 1 again
        ' before the energy register is read.
        Do
            'Calibration of Register CTRL1.CF_DEN and CF_NUM
            'Calibration of Act_Eng_Q1_Q4_RAW
            Read_cmd_Send("CAL_CONTROL")
        Loop Until (Val(HexToBCD(GetData.Trim)) And &H3) = &H1 : Cal_prog.Value += 10


        Read_cmd_Send("ENERGY_W_L_RAW") : Act_Eng_Q1_Q4_RAW = Val(HexToBCD(GetData.Trim)) : Cal_prog.Value += 10


        'Theoritical Energy Reg Value in Hz
        Theoretical_Rate = (&H100000000 * Val(Meter_Const_Enter.Value) * Val(C4_Voltage.Text) * Val(C4_Current.Text)) / 3600000 / 7680

        'Actual_Energy_Reg_Value in Hz_1
        Actual_Rate = Act_Eng_Q1_Q4_RAW / (Val(LINE_CYC_NUM.Text) * 256)

        ' Equal theoretical and measured rates give 2 times 32768 = 65536, held to 65535 below.
        CF_NUM_temp = ((Theoretical_Rate * 2 * 32768) / Actual_Rate) : Cal_prog.Value += 10


        ' Equal theoretical and actual rates give 65536, clamped to 65535. Half the rate gives
        ' 32768.
        If Math.Sign(CF_NUM_temp) >= 0 Then
            If CF_NUM_temp > 65535 Then CF_NUM_temp = 65535
        End If

        ' With a ratio of 4, log2 gives 2 and CF_DEN gives 3. With a ratio of 0.5 it gives 0,
        ' which passes the sign check unchanged.
        CF_DEN_temp = (Math.Log(Theoretical_Rate / Actual_Rate, 2)) + 1 : Cal_prog.Value += 5


        ' Any negative result, such as -1 from a ratio of 0.25, is replaced by 1.
        If Math.Sign(CF_DEN_temp) >= 0 Then
            If CF_DEN_temp > 255 Then CF_DEN_temp = 255
        Else
            CF_DEN_temp = 1
        End If

        Cal_prog.Value += 10

        'Calibration of Register CTRL1.CF_DEN and CF_NUM
        CF_NUM = Convert.ToUInt16(CF_NUM_temp)
        ' Both conversions round to the nearest whole number. A NaN or out-of-range value makes
        ' them throw.
        CF_DEN = Convert.ToByte(CF_DEN_temp) : Cal_prog.Value += 20

        Write_cmd_Send("CFNUM", Hex(CF_NUM)) : Cal_prog.Value += 10
        Write_cmd_Send("CFDEN", Hex(CF_DEN))

        'Calibration of Energy Registers
        STD_VA = Math.Round(131072 / Val(Meter_Const_Enter.Value))
        ' With a meter constant of 3200, 131072/3200 = 40.96 rounds to 41. Constants of 513 or
        ' less round above 255, and Convert.ToByte throws.
        STD_VA = Convert.ToByte(STD_VA) : Write_cmd_Send("CF_ENG", Hex(STD_VA))

        STD_W = (Val(Meter_Const_Enter.Value) * STD_VA)
        ' STAND_W is the meter constant times the rounded STD_VA: 3200 × 41 = 131200.
        STD_W = Convert.ToUInt64(STD_W) : Write_cmd_Send("STAND_W", Hex(STD_W))

        'Automatic calibration should maintain the reset control state .
        SendBuffer(0) = "X"c
        ' Same X byte and 100 ms drain as at the start of stage 2.
        SendToEnergyMeter(1)
        Sleep(100)
        SerialPort1.DiscardInBuffer()

        Cal_prog.Value = 100
        Cal_prog.Visible = False
        Cal_prog.Enabled = False

    End Sub
    ''' <summary>
    ''' Parses hex digits into a ULong and returns it as a decimal string, for example 1F gives 31.
    ''' A character that is not a hex digit sets the status text, beeps and returns FF.
    ''' </summary>
    Private Function HexToBCD_reg(ByVal hex As String) As String
        Dim digit As Short
        Dim last_index As Short
        Dim value As ULong
        Dim hex_chars() As Char
        Dim ind As Short
        value = &H0S

        'Bits Byte spl
        last_index = hex.Length - 1
        hex_chars = hex.ToCharArray()
        For ind = 0 To last_index
            digit = 0
            If (Char.IsDigit(hex_chars(ind))) Then
                digit = Asc(hex_chars(ind)) - &H30S
            ElseIf ((Asc(hex_chars(ind)) >= &H41S) And (Asc(hex_chars(ind)) <= &H46S)) Then
                digit = Asc(hex_chars(ind)) - &H41S + 10
            ElseIf ((Asc(hex_chars(ind)) >= &H61S) And (Asc(hex_chars(ind)) <= &H66S)) Then
                digit = (Asc(hex_chars(ind)) - &H61S) + 10
            Else
                'Error Situation
                StatusCalibration.Text = "Error converting Hex to BCD!"
                Beep()
                Return ("FF")
            End If
            ' Shifts one hex digit in. More than 16 digits overflow the ULong and throw. An empty
            ' string skips the loop and gives 0.
            value = value * 16 + digit
        Next ind
        Return Convert.ToString(value)
    End Function
    ''' <summary>
    ''' Same parse as HexToBCD_reg, so 1F gives 31. Callers pass the result to Val.
    ''' </summary>
    Private Function HexToBCD(ByVal hex As String) As String
        Dim digit As Short
        Dim last_index As Short
        Dim value As ULong
        Dim hex_chars() As Char
        Dim ind As Short
        value = &H0S

        'Bits Byte spl
        last_index = hex.Length - 1
        hex_chars = hex.ToCharArray()
        For ind = 0 To last_index
            digit = 0
            If (Char.IsDigit(hex_chars(ind))) Then
                digit = Asc(hex_chars(ind)) - &H30S
            ElseIf ((Asc(hex_chars(ind)) >= &H41S) And (Asc(hex_chars(ind)) <= &H46S)) Then
                digit = Asc(hex_chars(ind)) - &H41S + 10
            ElseIf ((Asc(hex_chars(ind)) >= &H61S) And (Asc(hex_chars(ind)) <= &H66S)) Then
                digit = (Asc(hex_chars(ind)) - &H61S) + 10
            Else
                'Error Situation
                StatusCalibration.Text = "Error converting Hex to BCD!"
                Beep()
                ' On a bad character this returns 0 rather than FF. The CAL_CONTROL polls then
                ' read low bits of 0 and keep looping.
                Return "0"
            End If
            value = value * 16 + digit
        Next ind
        Return Convert.ToString(value)
    End Function
    ''' <summary>
    ''' Runs only when the port is open and the meter was detected. It writes the calibration
    ''' settings, sends S then X, and waits before resetting the form for a new calibration.
    ''' </summary>
    Private Sub SaveAndExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAndExit.Click
        Dim Count As Byte
        If SerialPort1.IsOpen Then
            If Meter_Present.Text = "Meter Detected" Then
                Cal_prog.Visible = True : Cal_prog.Enabled = True : Cal_prog.Value = 0 : Cal_prog.Minimum = 0 : Cal_prog.Maximum = 100

                SaveAndExit.BackColor = Color.DarkGray
                SaveAndExit.Text = "Saving the Data to EEPROM"

                Cal_prog.Value += 5

                ' Hex turns each box's text into a whole number first, so 240 is sent as F0 and a
                ' current of 10.00 as A.
                Write_cmd_Send("CALIBRATION_VOLTAGE", Hex(C1_Voltage.Text))
                Cal_prog.Value += 5
                Write_cmd_Send("CALIBRATION_CURRENT", Hex(C1_Current.Text))
                Cal_prog.Value += 5
                Write_cmd_Send("CALIBRATION_FRQUENCY", Hex(Line_Freq_Enter.Text))

                Cal_prog.Value += 5
                Write_cmd_Send("CALIBRATION_LINE_CYCLE", Hex(LINE_CYC_NUM.Text))
                Cal_prog.Value += 5
                Write_cmd_Send("METER_CONSTANT", Hex(Meter_Const_Enter.Value))
                Cal_prog.Value += 5
                Write_cmd_Send("MODE1_DEF", "000A") : Cal_prog.Value += 5 'Outputs Disabled, IRQ Enabled :: For no interrupts 000E
                Write_cmd_Send("PHA_CAL_STATUS", "6751")
                Write_cmd_Send("MAXIMUM_CURRENT", Hex(Max_Current.Text))
                Cal_prog.Value += 5
                'DefaultSaveToEEPROM
                SendBuffer(0) = "S"c
                SendBuffer(1) = "X"c
                SendToEnergyMeter(2)
                ' Eleven 400 ms waits, about 4.4 seconds, each adding 5 to the bar, bring it from
                ' 40 to 95. After that, read_port is called twice.
                For Count = 0 To 10
                    Sleep(400)
                    Cal_prog.Value += 5
                Next Count
                read_port()
                read_port()
                Initiate_NO.Enabled = False
                Initiate_YES.Enabled = False
                Cal_prog.Value = 100
                SaveAndExit.Text = "Save to EEPROM"
                SaveAndExit.BackColor = Color.Transparent
                EnterCalibration.BackColor = Color.Transparent
                StatusCalibration.Text = "EnergyMeter calibration saved!"

                Cal_prog.Visible = False
                Cal_prog.Enabled = False

                Cal_Stage.Text = "Initiate Calibration Process ?"

                ' Shows the stage input boxes and labels again for the next calibration.
                C1_Voltage.Visible = True
                C2_Voltage.Visible = True
                C2_Voltage_R.Visible = True
                C3_Voltage.Visible = True
                C4_Voltage.Visible = True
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
                Label82.Visible = True
                Label80.Visible = True
                Label96.Visible = True
            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not Selected")
        End If
    End Sub

    ''' <summary>
    ''' An empty box is allowed through. Non-numeric text or a value above 300 is replaced with 240,
    ''' which passes when the handler runs again.
    ''' </summary>
    Private Sub C1_Voltage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1_Voltage.TextChanged
        If IsNumeric(C1_Voltage.Text) = False And C1_Voltage.Text <> "" Then
            C1_Voltage.Text = "240"
            MsgBox("Enter Valid parameter value")
        Else
            If Val(C1_Voltage.Text) > 300 Then
                MsgBox("Maximum Voltage rating of Meter is 300V")
                C1_Voltage.Text = "240"
            End If
        End If
    End Sub
    ''' <summary>
    ''' The stage 2 voltage is forced to match stage 1. Non-numeric text first becomes 240 and is
    ''' then checked against C1 on the next pass.
    ''' </summary>
    Private Sub C2_Voltage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C2_Voltage.TextChanged
        If IsNumeric(C2_Voltage.Text) = False And C2_Voltage.Text <> "" Then
            C2_Voltage.Text = "240"
        Else
            If Val(C2_Voltage.Text) <> Val(C1_Voltage.Text) Then
                C2_Voltage.Text = C1_Voltage.Text
                MsgBox("Phase 2 Calibration Voltage should be same as that of Phase 1 Calibration")
            End If
        End If
    End Sub
    Private Sub C3_Voltage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C3_Voltage.TextChanged
        If IsNumeric(C3_Voltage.Text) = False And C3_Voltage.Text <> "" Then
            C3_Voltage.Text = "240"
        Else
            ' Must equal both the stage 1 and stage 2 voltages. On a mismatch it is reset to the
            ' stage 1 voltage.
            If (Val(C3_Voltage.Text) <> Val(C1_Voltage.Text)) Or (Val(C3_Voltage.Text) <> Val(C2_Voltage.Text)) Then
                C3_Voltage.Text = C1_Voltage.Text
                MsgBox("Phase 3 Calibration Voltage should be same as that of Phase 1 Calibration")
            End If
        End If
    End Sub
    Private Sub C4_Voltage_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C4_Voltage.TextChanged
        If IsNumeric(C4_Voltage.Text) = False And C4_Voltage.Text <> "" Then
            C4_Voltage.Text = "240"
        Else
            ' Must equal all three earlier voltages. On a mismatch it is reset to the stage 1
            ' voltage.
            If (Val(C4_Voltage.Text) <> Val(C1_Voltage.Text)) Or (Val(C4_Voltage.Text) <> Val(C2_Voltage.Text)) Or (Val(C4_Voltage.Text) <> Val(C3_Voltage.Text)) Then
                C4_Voltage.Text = C1_Voltage.Text
                MsgBox("Phase 4 Calibration Voltage should be same as that of Phase 1 Calibration")
            End If
        End If
    End Sub
    ''' <summary>
    ''' The upper limit comes from Max_Current. A value above it is replaced by that limit.
    ''' </summary>
    Private Sub C1_Current_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1_Current.TextChanged
        If IsNumeric(C1_Current.Text) = False And C1_Current.Text <> "" Then
            C1_Current.Text = "10.00"
            MsgBox("Enter Valid parameter value")
        ElseIf Val(C1_Current.Text) > Val(Max_Current.Text) Then
            MsgBox("Calibration current is more than Maximum permissible current")
            C1_Current.Text = Max_Current.Text
        End If
    End Sub
    Private Sub C2_Current_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C2_Current.TextChanged
        ' Stage 2 measures at the stage 1 current.
        If IsNumeric(C2_Current.Text) = False And C2_Current.Text <> "" Then
            C2_Current.Text = C1_Current.Text
            MsgBox("Enter Valid parameter value")
        ElseIf Val(C2_Current.Text) <> Val(C1_Current.Text) Then
            C2_Current.Text = C1_Current.Text
            MsgBox("Phase 2 Calibration Current should be same as that of Phase 1 Calibration")
        End If
    End Sub
    Private Sub C3_Current_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C3_Current.TextChanged
        ' Stage 3 measures below the stage 1 current.
        Keep_Below_C1(C3_Current, 100, "Phase 3")
    End Sub
    Private Sub C4_Current_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C4_Current.TextChanged
        ' Stage 4 divides by (C1/C4)^2 - 1, so C4 must stay below C1.
        Keep_Below_C1(C4_Current, 10, "Phase 4")
    End Sub
    ''' <summary>
    ''' A low-current stage stays below the stage 1 current. The reset value C1/divisor passes when
    ''' the handler runs again.
    ''' </summary>
    Private Sub Keep_Below_C1(ByVal box As TextBox, ByVal divisor As Integer, ByVal phase As String)
        ' With C1 at 10 A, a bad stage 3 entry becomes 0.1 and a bad stage 4 entry becomes 1.
        If IsNumeric(box.Text) = False And box.Text <> "" Then
            box.Text = Val(C1_Current.Text) / divisor
            MsgBox("Enter Valid parameter value")
        ElseIf Val(box.Text) >= Val(C1_Current.Text) Then
            box.Text = Val(C1_Current.Text) / divisor
            MsgBox(phase & " Calibration current has to be lesser than that of Phase 1")
        End If
    End Sub
    Private Sub C1_PF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1_PF.TextChanged
        Keep_PF(C1_PF, "1.0", "Phase 1")
    End Sub
    Private Sub C2_PF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C2_PF.TextChanged
        Keep_PF(C2_PF, "0.5", "Phase 2")
    End Sub
    Private Sub C3_PF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C3_PF.TextChanged
        Keep_PF(C3_PF, "1.0", "Phase 3")
    End Sub
    Private Sub C4_PF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C4_PF.TextChanged
        Keep_PF(C4_PF, "1.0", "Phase 4")
    End Sub
    ''' <summary>
    ''' Each stage's formulas hold for its own power factor, so its box keeps that value.
    ''' </summary>
    Private Sub Keep_PF(ByVal box As TextBox, ByVal pf As String, ByVal phase As String)
        ' An empty box fails IsNumeric here too, so clearing it restores the stage's value. Any
        ' text with the same numeric value, such as 0.50 for 0.5, is kept.
        If IsNumeric(box.Text) = False Then
            box.Text = pf
            MsgBox("Enter Valid parameter value")
        ElseIf Val(box.Text) <> Val(pf) Then
            box.Text = pf
            MsgBox(phase & " Calibration Power Factor should be " & pf)
        End If
    End Sub
    Private Sub Line_Freq_Enter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Line_Freq_Enter.TextChanged
        ' The Save handlers write Hex of this box, so it stays numeric.
        If IsNumeric(Line_Freq_Enter.Text) = False Then
            ' Clearing the box also fails IsNumeric, so it returns to 50.
            Line_Freq_Enter.Text = "50"
            MsgBox("Enter Valid parameter value")
        End If
    End Sub

End Class
