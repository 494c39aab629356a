' Drives an energy meter over SerialPort1 with a short ASCII command protocol and ties each
' exchange to the form's refresh, register-table and calibration controls. Each command is built
' in SendBuffer: a letter ("R" read, "W" write, "C", or a lone "X"), then a three-character
' register address found in MeterRegs through Reg_detect, then any length or data characters, and
' an "X" terminator. SendToEnergyMeter sends it, and GetData reads the reply byte by byte through
' read_port. The input buffer is discarded before requests, and UpdateTimer and Meter_detect_Timer
' are switched off while longer sequences run, so the traffic of one sequence is not mixed with
' another's. A read timeout sets serial_err and Comm_err, resets the controls and aborts
' calibration; while serial_err stays set, reads return without touching the port.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
    'Parameters in table are as follows

    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////



    Private Function Ins_dot(ByVal value As String, ByVal accuracy As Integer) As String
        ' this function inserts the decimal point automatically into the value
        ' ex: 987 becomes 9.87

        Dim ind As Integer
        Dim temp_2 As String
        Dim counter As Short

        temp_2 = ""
        ind = value.Length
        ' When the value has no more digits than accuracy, accuracy - length + 2 zeros are
        ' prefixed so at least one digit stays left of the point: "5" with accuracy 2 gets three
        ' zeros, giving "0005", which becomes "00.05"; the extra leading zeros stay in the result.
        If ind <= accuracy Then
            For counter = 0 To accuracy - ind + 1
                temp_2 = temp_2 & "0"
            Next
            value = temp_2 + value
            ind = value.Length
        End If
        ' A value that Val reads as zero gets no point, so "0" with accuracy 2 comes back as the
        ' padded "0000".
        If (Val(value) <> 0) And (ind > accuracy) Then
            temp_2 = value.Substring(ind - accuracy, accuracy)
            value = value.Remove(ind - accuracy)
            value = value + "." + temp_2
        End If
        Return value
    End Function


    ''' <summary>
    ''' Looks up a register name in MeterRegs by linear search from index 1, so index 0 is never
    ''' matched and the first of any duplicate names wins. The loop also stops once the index passes
    ''' 74, so a name with no match in entries 1 to 74 yields 75, which callers then use as an
    ''' index.
    ''' </summary>
    Private Function Reg_detect(ByVal reg_name As String) As Integer

        Dim ind As Integer

        ind = 1
        Do While ((MeterRegs(ind).RegName <> reg_name) And (ind <= 74))
            ind = ind + 1
        Loop
        Return ind


    End Function

    ''' <summary>
    ''' Performs a full register read followed by an instantaneous-data refresh, using Reg_update as
    ''' the progress bar; its maximum of 105 leaves room for the +3 steps of All_Regs.
    ''' </summary>
    Private Sub RefreshAllDataMethod()

        Reg_update.Visible = True
        Reg_update.Enabled = True
        Reg_update.Minimum = 0
        Reg_update.Maximum = 105
        Reg_update.Value = 0

        ' After a communication error, or when a click handler sets Comm_err before calling here,
        ' a lone "X" is sent and any reply is discarded after 20 ms, then the flag is cleared so
        ' the resync is sent once per error.
        If Comm_err = True Then
            SendBuffer(0) = "X"
            SendToEnergyMeter(1)
            Sleep(20)
            SerialPort1.DiscardInBuffer()
            Comm_err = False
        End If

        ' All_Regs reads only while UpdateTimer is disabled, so the timer is stopped for the sweep
        ' and then restored to its earlier state rather than simply turned on.
        Dim PREV_UPDATE_TIMER_STATE As Boolean = UpdateTimer.Enabled
        UpdateTimer.Enabled = False

        All_Regs()
        RefreshInstantaniousDataMethod()

        SerialPort1.DiscardInBuffer()
        UpdateTimer.Enabled = PREV_UPDATE_TIMER_STATE
        Reg_update.Enabled = False
        Reg_update.Value = 0
        Status.Text = ""
        Reg_update.Visible = False

    End Sub

    ''' <summary>
    ''' Reads every register from index 1 to num_regs and shows each value as hex in RegView; grid
    ''' rows are zero-based while MeterRegs is used from 1, hence row ind - 1. all_regs_update is
    ''' true only for the duration of the sweep.
    ''' </summary>
    Private Sub All_Regs()

        Dim ind As Integer

        all_regs_update = True

        For ind = 1 To num_regs

            ' If UpdateTimer is turned on mid-sweep, the remaining registers are skipped, though
            ' the loop still runs to the end and the bar is still set to 100.
            If UpdateTimer.Enabled = False Then
                Read_cmd_Send(MeterRegs(ind).RegName)
                RegView.Item("value", ind - 1).Value = "0x" + GetData().Trim
                Reg_update.Value = Reg_update.Value + 3

                ' Progress grows by 3 per register and wraps to 5 on reaching 100, so it never
                ' passes 102 whatever num_regs is: 0, 3, ... 99, then 102, which is reset to 5.
                If Reg_update.Value >= 100 Then Reg_update.Value = 5
            End If

        Next
        Reg_update.Value = 100
        all_regs_update = False

    End Sub

    ''' <summary>
    ''' Builds the 7-character read frame: "R", the three address characters, the two length
    ''' characters and the "X" terminator. Reg_detect is called again for each character, so every
    ''' read scans MeterRegs five times. RegAddr needs at least three characters and RegLength at
    ''' least two, or Substring throws.
    ''' </summary>
    Private Sub Read_cmd_Send(ByVal Reg_Name As String)

        SendBuffer(0) = "R"
        SendBuffer(1) = MeterRegs(Reg_detect(Reg_Name)).RegAddr.Substring(0, 1)
        SendBuffer(2) = MeterRegs(Reg_detect(Reg_Name)).RegAddr.Substring(1, 1)
        SendBuffer(3) = MeterRegs(Reg_detect(Reg_Name)).RegAddr.Substring(2, 1)
        SendBuffer(4) = MeterRegs(Reg_detect(Reg_Name)).RegLength.Substring(0, 1)
        SendBuffer(5) = MeterRegs(Reg_detect(Reg_Name)).RegLength.Substring(1, 1)
        SendBuffer(6) = "X"
        ' Stale bytes are discarded before sending so the GetData call that follows reads only
        ' this command's reply.
        SerialPort1.DiscardInBuffer()
        SendToEnergyMeter(7)


    End Sub

    ''' <summary>
    ''' Sends a write frame of ind + 5 characters: "W", three address characters, ind data digits
    ''' and an "X" terminator. ind is twice the register length, so RegLength "02" gives 4 digits,
    ''' and shorter data is left-padded with zeros, turning "A" into "000A".
    ''' </summary>
    Private Sub Write_cmd_Send(ByVal Reg_Name As String, ByVal data As String)
        Dim ind As Integer
        Dim reg_temp As String
        Dim counter As Short
        Dim s_buf_ind As Integer

        reg_temp = ""
        ind = 2 * Val(MeterRegs(Reg_detect(Reg_Name)).RegLength)
        If (data.Length < ind) Then
            For counter = 0 To ind - data.Length - 1
                reg_temp = reg_temp + "0"
            Next
            data = reg_temp + data
        End If
        SendBuffer(0) = "W"
        SendBuffer(1) = MeterRegs(Reg_detect(Reg_Name)).RegAddr.Substring(0, 1)
        SendBuffer(2) = MeterRegs(Reg_detect(Reg_Name)).RegAddr.Substring(1, 1)
        SendBuffer(3) = MeterRegs(Reg_detect(Reg_Name)).RegAddr.Substring(2, 1)
        ' Digit pairs are sent in reverse order, the same pair reordering GetData applies to
        ' replies: "1234" goes out as "3412". Only the first ind characters of data are used, so
        ' longer data such as "123456" with ind 4 also goes out as "3412".
        For s_buf_ind = 0 To ind - 1 Step 2
            SendBuffer(s_buf_ind + 4) = data.Substring(ind - s_buf_ind - 2, 1)
            SendBuffer(s_buf_ind + 5) = data.Substring(ind - s_buf_ind - 1, 1)
        Next

        SendBuffer(ind + 4) = "X"

        SerialPort1.DiscardInBuffer()
        SendToEnergyMeter(ind + 5)
        ' The reply is read through GetData so it is consumed before the next command; its text is
        ' not used.
        reg_temp = GetData().Trim


    End Sub


    ''' <summary>
    ''' Toggles periodic instantaneous refreshing through UpdateTimer, only with an open port and
    ''' the "Meter Detected" status. Meter_detect_Timer is turned off while refreshing and back on
    ''' when stopped, so at most one of the two timers runs.
    ''' </summary>
    Private Sub RefreshInstantaniousData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshInstantaniousData.Click
        If (SerialPort1.IsOpen = False) Then
            Status.Text = "No COM Port is opened!"
            Beep()
            Exit Sub
        End If
        If Meter_Present.Text = "Meter Detected" Then
            ' This always leaves Comm_err set to true.
            If Comm_err = False Then Comm_err = True
            If UpdateTimer.Enabled = False Then
                RefreshInstantaniousData.Text = "Stop Refresh &Instantaneous Data"
                RefreshInstantaniousData.BackColor = System.Drawing.Color.OrangeRed
                UpdateTimer.Enabled = True
                Status.Text = "Reading all instantaneous parameters"
                Meter_detect_Timer.Enabled = False
            Else
                UpdateTimer.Enabled = False
                RefreshInstantaniousData.Text = "Start Refresh &Instantanious Data"
                RefreshInstantaniousData.BackColor = System.Drawing.Color.Transparent
                Status.Text = ""
                Meter_detect_Timer.Enabled = True
            End If
        Else
            MsgBox("Unable to establish connection with Meter. Please check connections")
        End If

    End Sub

    ''' <summary>
    ''' Returns one byte from the port as an Integer. On a read timeout the refresh controls are
    ''' reset, Meter_detect_Timer is re-enabled and calibration is aborted. serial_err is set before
    ''' Abort_Cal runs, so the reply read inside its write returns at once. While serial_err is true
    ''' the function returns 0 without reading, and only TimeoutException is caught, so other read
    ''' errors reach the caller.
    ''' </summary>
    Private Function read_port() As Integer

        If serial_err = False Then
            Try
                Return SerialPort1.ReadByte()
            Catch ex As TimeoutException

                MsgBox("Serial Port is experiencing problems. Please check Meter connections")

                UpdateTimer.Enabled = False
                RefreshInstantaniousData.BackColor = System.Drawing.Color.Transparent
                RefreshInstantaniousData.Text = "Start Refresh Instantaneous Data"
                Status.Text = ""
                Reg_update.Value = 0
                Reg_update.Visible = False
                Reg_update.Value = 0
                Meter_detect_Timer.Enabled = True
                serial_err = True
                Comm_err = True
                Abort_Cal()
            End Try

        End If

    End Function


    ''' <summary>
    ''' Reads one reply: four header characters that are read and dropped, then characters up to the
    ''' "X" terminator, which is not kept. After a timeout read_port has set serial_err, the loop
    ''' ends and an empty string is returned.
    ''' </summary>
    Private Function GetData() As String

        Dim char_temp As Char
        Dim count As Short
        Dim data As String
        Dim header As String
        Dim DATA_ARRAY() As Char
        Dim ind As Integer

        data = ""
        header = ""
        header += Chr(read_port())
        header += Chr(read_port())
        header += Chr(read_port())
        header += Chr(read_port())
        count = 0
        ' char_temp starts as Chr(0), not "X", so the loop body runs at least once whenever
        ' serial_err is false.
        Do While (char_temp <> "X") And (serial_err = False)

            char_temp = Chr(read_port())

            If char_temp <> "X" Then
                data += char_temp
            End If

        Loop

        count = data.Length
        DATA_ARRAY = data

        data = ""
        ' The reply's bytes are reordered, keeping each digit pair intact, so "3412" becomes
        ' "1234". An odd last character, as a timeout leaves, is not paired.
        For ind = 0 To count - 2 Step 2
            data += DATA_ARRAY(count - (ind + 2))
            data += DATA_ARRAY(count - (ind + 1))
        Next

        If serial_err = True Then
            GetData = ""
        Else
            GetData = data.Trim
        End If

    End Function


    ''' <summary>
    ''' Ticks do nothing while the port is closed; the timer itself keeps running.
    ''' </summary>
    Private Sub UpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateTimer.Tick
        If SerialPort1.IsOpen Then RefreshInstantaniousDataMethod()
    End Sub

    ''' <summary>
    ''' Runs a full refresh with meter detection paused. Comm_err is forced to true so
    ''' RefreshAllDataMethod first sends its resync "X", and Meter_detect_Timer is turned on
    ''' afterwards whatever its earlier state.
    ''' </summary>
    Private Sub RefreshAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshAll.Click
        If (SerialPort1.IsOpen = False) Then
            Status.Text = "No COM Port is opened!"
            Beep()
            Exit Sub
        End If

        If (Meter_Present.Text = "Meter Detected") Then
            If Comm_err = False Then Comm_err = True
            Meter_detect_Timer.Enabled = False
            RefreshAllDataMethod()
            Meter_detect_Timer.Enabled = True
        Else
            MsgBox("Unable to establish connectivity with Meter. Please check connections")
        End If
    End Sub

    ''' <summary>
    ''' Checks the line-cycle and meter-constant inputs, then reads the meter's current calibration
    ''' registers into W_GAIN, CF_NUM and the other fields. It then writes the registers that switch
    ''' the meter into calibration mode and sets up the entry boxes. Both timers are stopped first,
    ''' and on success they stay off.
    ''' </summary>
    Private Sub EnterCalibration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnterCalibration.Click


        If (SerialPort1.IsOpen) Then
            If (Meter_Present.Text = "Meter Detected") Then


                Meter_detect_Timer.Enabled = False
                UpdateTimer.Enabled = False
                Sleep(10)

                SerialPort1.DiscardInBuffer()

                Cal_prog.Visible = True
                Cal_prog.Value = 0
                Cal_prog.Minimum = 0
                Cal_prog.Maximum = 100
                Cal_prog.Enabled = True

                ' Any failed check resets the field to its default, reports it and calls
                ' Abort_Cal, which writes 00 to CAL_CONTROL.
                If (IsNumeric(LINE_CYC_NUM.Text) = False) Then
                    LINE_CYC_NUM.Text = "128"
                    MsgBox("Enter Valid parameter value.  Aborting Calibration..")
                    Abort_Cal()
                    Exit Sub

                ElseIf (LINE_CYC_NUM.Text <> "256") And (LINE_CYC_NUM.Text <> "128") _
                       And (LINE_CYC_NUM.Text <> "64") And (LINE_CYC_NUM.Text <> "32") _
                       And (LINE_CYC_NUM.Text <> "16") Then

                    LINE_CYC_NUM.Text = "128"
                    MsgBox(" Line Cycles must power of 2 between 16 to 256.  Aborting Calibration..")
                    Abort_Cal()
                    Exit Sub

                End If

                If (IsNumeric(Meter_Const_Enter.Value) = False) Then
                    Meter_Const_Enter.Value = "3200"
                    MsgBox("Enter Valid parameter value.  Aborting Calibration..")
                    Abort_Cal()
                    Exit Sub
                ElseIf (((Val(Meter_Const_Enter.Value) \ 100) * 100) <> Val(Meter_Const_Enter.Value)) Then
                    Meter_Const_Enter.Value = "3200"
                    MsgBox(" Enter Meter Constant that is multiple of Hundred.  Aborting Calibration..")
                    Abort_Cal()
                    Exit Sub

                End If

                ' The nineteen 5-point steps bring Cal_prog to 95 before the final 100, within its
                ' maximum.
                Cal_prog.Value = Cal_prog.Value + 5


                ' LINE_CYCLE outside 4 to 8 falls back to 7 before it is written to the LINE_CYC
                ' register below.
                If (LINE_CYCLE <> 8) And (LINE_CYCLE <> 7) And (LINE_CYCLE <> 6) And (LINE_CYCLE <> 5) And (LINE_CYCLE <> 4) Then LINE_CYCLE = 7

                ' Each register is read and passed through HexToBCD and Val, with a 100 ms pause
                ' after most reads.
                Read_cmd_Send("PHA_W_GAIN")
                W_GAIN = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5

                Read_cmd_Send("PHA_VA_GAIN")
                VA_GAIN = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5

                Read_cmd_Send("PHA_V_RMS_OFF")
                V_RMS_OFF = Val(HexToBCD(GetData.Trim))
                Sleep(100)

                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_V_RMS_GLSB")
                V_RMS_GLSB = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_W_GLSB")
                W_GLSB = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_VA_GLSB")
                VA_GLSB = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("CFNUM")
                CF_NUM = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("CFDEN")
                CF_DEN = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("CFNUM_REACTIVE")
                CF_NUM_R = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("CFDEN_REACTIVE")
                CF_DEN_R = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_DELAY")
                Dim raw_value As Double
                raw_value = Val(HexToBCD(GetData.Trim))
                ' The delay register is taken as signed 8-bit: a raw 200 becomes 200 - 256 = -56.
                If raw_value > 127 Then
                    PH_DELAY = raw_value - 256
                Else
                    PH_DELAY = raw_value
                End If


                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_W_OFF")
                raw_value = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                ' Values above Integer.MaxValue are taken as negative 32-bit two's complement, so
                ' 4294967295 becomes -1.
                If (raw_value > Integer.MaxValue) Then
                    W_OFF = raw_value - 4294967296.0
                Else
                    W_OFF = raw_value
                End If

                Cal_prog.Value = Cal_prog.Value + 5
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_VAR_GAIN")
                VAR_GAIN = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_VAR_GLSB")
                VAR_GLSB = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_VAR_OFF")
                raw_value = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                If (raw_value > Integer.MaxValue) Then
                    VAR_OFF = raw_value - 4294967296.0
                Else
                    VAR_OFF = raw_value
                End If

                Read_cmd_Send("PHA_I_RMS_GLSB")
                I_RMS_GLSB = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                Cal_prog.Value = Cal_prog.Value + 5
                Read_cmd_Send("PHA_I_RMS_OFF")
                raw_value = Val(HexToBCD(GetData.Trim))

                Sleep(100)
                ' Signed 16-bit conversion: 65535 becomes -1 and 40000 becomes -25536.
                If raw_value > 32767 Then
                    I_RMS_OFF = raw_value - 65536
                Else
                    I_RMS_OFF = raw_value
                End If

                Cal_prog.Value = Cal_prog.Value + 5
                ' The "C" command gets two reply bytes that are read and ignored, and anything
                ' further is discarded; a lone "X" follows, with one byte read back.
                SendBuffer(0) = "C"
                SendBuffer(1) = "X"
                SendToEnergyMeter(2)
                Sleep(10)
                read_port()
                read_port()
                SerialPort1.DiscardInBuffer()


                Sleep(20)
                SendBuffer(0) = "X"
                SendToEnergyMeter(1)
                Sleep(10)
                read_port()

                SerialPort1.DiscardInBuffer()

                Sleep(3)

                ' The mode and line-cycle registers are written before CAL_CONTROL is set to 01,
                ' the register Abort_Cal sets back to 00. LINE_CYCLE is a number and is converted
                ' to a string for Write_cmd_Send.
                Write_cmd_Send("MODE1_DEF", "000A")
                Calibration_Stage = 1
                Write_cmd_Send("LINE_CYC", LINE_CYCLE)
                Write_cmd_Send("MODE1", "000A")
                Write_cmd_Send("CAL_CONTROL", "01")



                Cal_prog.Value = 100
                Cal_prog.Visible = False
                Cal_prog.Value = 0
                EnterCalibration.BackColor = System.Drawing.Color.Red

                C1_Voltage.Visible = False
                C2_Voltage.Visible = False
                C2_Voltage_R.Visible = False
                C3_Voltage.Visible = False
                C4_Voltage.Visible = False
                Single_point.Enabled = True
                Multi_Point.Enabled = True


                C1_Current.Visible = False
                C2_Current.Visible = False
                C2_Current_R.Visible = False
                C3_Current.Visible = False
                C4_Current.Visible = False

                C1_PF.Visible = False
                C2_PF.Visible = False
                C2_PF_R.Visible = False
                C3_PF.Visible = False
                C4_PF.Visible = False
                RefreshInstantaniousData.BackColor = Drawing.Color.Transparent
                RefreshInstantaniousData.Text = "Start Refresh &Instantanious Data"
                ' Only the C1 voltage and current boxes stay editable, in white; the other points
                ' are read-only and grey.
                C1_Voltage.ReadOnly = False
                C2_Voltage.ReadOnly = True
                C3_Voltage.ReadOnly = True
                C4_Voltage.ReadOnly = True
                C2_Voltage_R.ReadOnly = True
                C1_Current.ReadOnly = False
                C2_Current.ReadOnly = True
                C3_Current.ReadOnly = True
                C4_Current.ReadOnly = True
                C2_Current_R.ReadOnly = True
                C1_Voltage.BackColor = Drawing.Color.White
                C2_Voltage.BackColor = Drawing.Color.DarkGray
                C3_Voltage.BackColor = Drawing.Color.DarkGray
                C4_Voltage.BackColor = Drawing.Color.DarkGray
                C2_Voltage_R.BackColor = Drawing.Color.DarkGray
                C1_Current.BackColor = Drawing.Color.White
                C2_Current.BackColor = Drawing.Color.DarkGray
                C3_Current.BackColor = Drawing.Color.DarkGray
                C4_Current.BackColor = Drawing.Color.DarkGray
                C2_Current_R.BackColor = Drawing.Color.DarkGray

                MsgBox("Select either Single Point Calibration or Multi Point Calibration")
            Else

                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("Serial Port is not selected")
        End If
    End Sub

    ''' <summary>
    ''' Writes 00 to CAL_CONTROL and returns the form to its non-calibrating state: initiate buttons
    ''' and point selection disabled, every calibration entry box hidden and cal_in_prog cleared. It
    ''' is called on invalid input and from read_port after a timeout.
    ''' </summary>
    Private Sub Abort_Cal()
        Write_cmd_Send("CAL_CONTROL", "00")
        Initiate_NO.Enabled = False
        Initiate_YES.Enabled = False
        Cal_prog.Visible = False
        Cal_prog.Value = 0
        C1_Voltage.Visible = False
        C2_Voltage.Visible = False
        C2_Voltage_R.Visible = False
        C3_Voltage.Visible = False
        C4_Voltage.Visible = False

        C1_Current.Visible = False
        C2_Current.Visible = False
        C2_Current_R.Visible = False
        C3_Current.Visible = False
        C4_Current.Visible = False

        C1_PF.Visible = False
        C2_PF.Visible = False
        C2_PF_R.Visible = False
        C3_PF.Visible = False
        C4_PF.Visible = False

        Single_point.Enabled = False
        Multi_Point.Enabled = False
        cal_in_prog = False
        EnterCalibration.BackColor = System.Drawing.Color.Transparent

    End Sub

End Class
