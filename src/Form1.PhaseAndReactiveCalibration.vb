' Runs two closed-loop meter calibrations over the serial link and keeps a few settings fields in
' range or in step. Each calibration button checks that the port is open and a meter is detected.
' It then repeats a cycle: measure a quantity, work out its percent error against the reference
' typed in, correct one meter register, wait, and measure again. The cycle stops when the error is
' within ±0.05% or after four passes. Every read is a Read_cmd_Send call followed by GetData, so
' those two calls must stay paired and in that order.
Imports System.IO.Ports
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Describes one register by a name, an address and a length, all held as text, plus three
    ''' on/off flags.
    ''' </summary>
    Public Structure REG_DETAILS
        Dim RegName As String
        Dim RegStatus As Boolean
        Dim RegAddr As String
        Dim RegLength As String
        Dim RegAttr As Boolean
        Dim RegMon As Boolean
    End Structure

    'Variables for Calibration

    Public Structure CAL_STAGE_PARAM
        ''' <summary>
        ''' Per-stage figures: a line cycle count in 16 bits, and raw power and RMS quantities in
        ''' unsigned 64 bits.
        ''' </summary>
        Dim LINE_CYC_NUM As UInt16
        Dim Act_Power_raw As UInt64
        Dim React_Power_raw As UInt64
        Dim App_Power_raw As UInt64
        Dim I_RMS_RAW_2 As UInt64
        Dim V_RMS_RAW_2 As UInt64
    End Structure


    ''' <summary>
    ''' Corrects the phase delay register from the active power error, measured at the test point
    ''' assumed to be 60 degrees.
    ''' </summary>
    Private Sub F_CAL_W_PF_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_W_PF_B.Click
        Dim Error_count As Byte = 0
        Dim gainvalue As Single
        Dim gain_len As Byte = 0
        Dim tempvalue2 As Single = 0
        gainvalue = 0
        If SerialPort1.IsOpen = True Then
            If Meter_Present.Text = "Meter Detected" Then
                ' A zero reference (Val gives zero for blank or non-numeric text) is rejected
                ' here, because every error formula below divides by it.
                If Val(F_CAL_W_PF_IP.Text) = 0 Then
                    MsgBox("Active Power is out of Calibration input range")
                    Exit Sub
                End If
                ' The bar runs to 120 but drops back to 0 once it reaches 100, so +30 steps cycle
                ' 0, 30, 60, 90 as a busy indicator until it is set to 100 at the end.
                F_CAL_W_PF_P.Visible = True
                F_CAL_W_PF_P.Minimum = 0
                F_CAL_W_PF_P.Maximum = 120
                F_CAL_W_PF_P.Value = 0

                Do
                    ' A fresh measurement is taken only when the error box reads as zero; any
                    ' other value already in the box, typed or left from an earlier run, drives
                    ' the first correction.
                    If Val(F_CAL_W_PF_E.Text) = 0 Then
                        Read_cmd_Send("PHA_W")
                        F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                        If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                        F_CAL_W_PF.Text = Ins_dot(HexToBCD(GetData.Trim), 4)
                        tempvalue2 = Val(F_CAL_W_PF.Text)
                        F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                        If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                        If Val(tempvalue2) < 0 Then tempvalue2 = 0
                        ' Percent error of the reading against the reference: a reference of 500
                        ' and a reading of 510 give (510-500)*100/500 = 2.
                        gainvalue = ((tempvalue2 - Val(F_CAL_W_PF_IP.Text)) * 100) / Val(F_CAL_W_PF_IP.Text)
                        If gainvalue < 0.001 And gainvalue > -0.001 Then gainvalue = 0
                        F_CAL_W_PF_E.Text = gainvalue
                        gain_len = F_CAL_W_PF_E.Text.Length
                        F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                        If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                        ' Cuts the text to at most five characters without rounding, e.g.
                        ' "2.34567" becomes "2.345".
                        If gain_len > 5 Then gain_len = 5
                        F_CAL_W_PF_E.Text = F_CAL_W_PF_E.Text.Substring(0, gain_len)
                    End If
                    ' The error is taken back from the cut text, so the correction uses the
                    ' shortened figure.
                    gainvalue = F_CAL_W_PF_E.Text

                    F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                    If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                    Read_cmd_Send("PHA_DELAY")
                    tempvalue2 = HexToBCD(GetData.Trim)
                    ' A register read of zero is treated as 1 before the step is applied.
                    If tempvalue2 = 0 Then tempvalue2 = 1
                    F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                    If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                    ' The model takes reading/reference as cos(angle)/cos(60°), so cos(angle) =
                    ' 0.5*(1+err/100). An error of 0 gives 60° and no change, while +2 gives
                    ' acos(0.51) ≈ 59.34°. Min caps the argument at 1 so that large positive
                    ' errors still give a valid angle.
                    gainvalue = ACos(Min(0.5 + gainvalue / 200, 1)) * 180 / PI ' fai + theata in degree
                    If gainvalue > 90 Then
                        gainvalue = gainvalue - 180
                    ElseIf gainvalue < -90 Then
                        gainvalue = gainvalue + 180
                    End If
                    ' The angle offset from 60 degrees is scaled by 128/sample_angle. It is then
                    ' limited to a signed 8-bit step of -128 to 127.
                    gainvalue = (gainvalue - 60) * 128 / sample_angle ' delta t in terms of samples
                    If gainvalue > 127 Then
                        gainvalue = 127
                    ElseIf gainvalue < -128 Then
                        gainvalue = -128
                    End If
                    ' The step is subtracted and the result is wrapped into 0..255 as an 8-bit
                    ' value. A register of 2 with a step of 5 gives -3, then 253; a register of
                    ' 250 with a step of -10 gives 260, then 4.
                    tempvalue2 = tempvalue2 - gainvalue
                    While tempvalue2 < 0
                        tempvalue2 = 256 + tempvalue2
                    End While
                    While tempvalue2 > 255
                        tempvalue2 = tempvalue2 - 256
                    End While
                    F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                    If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                    Write_cmd_Send("PHA_DELAY", Hex(tempvalue2))
                    ' Seven seconds of pauses in total give the meter time to update its figure
                    ' under the new delay before it is read again.
                    Sleep(2000)
                    F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                    If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                    Sleep(2000)
                    F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                    If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                    Sleep(3000)
                    F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                    If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                    ' The new error decides whether the loop goes on, and because it is left in
                    ' the error box, it also replaces the fresh measurement on the next pass.
                    Read_cmd_Send("PHA_W")
                    F_CAL_W_PF.Text = Ins_dot(HexToBCD(GetData.Trim), 4)
                    tempvalue2 = Val(F_CAL_W_PF.Text)
                    If Val(tempvalue2) < 0 Then tempvalue2 = 0
                    F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                    If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                    gainvalue = ((tempvalue2 - Val(F_CAL_W_PF_IP.Text)) * 100) / Val(F_CAL_W_PF_IP.Text)
                    If gainvalue < 0.001 And gainvalue > -0.001 Then gainvalue = 0
                    F_CAL_W_PF_E.Text = gainvalue
                    gain_len = F_CAL_W_PF_E.Text.Length
                    If gain_len > 5 Then gain_len = 5
                    F_CAL_W_PF_E.Text = F_CAL_W_PF_E.Text.Substring(0, gain_len)
                    F_CAL_W_PF_P.Value = F_CAL_W_PF_P.Value + 30
                    If F_CAL_W_PF_P.Value >= 100 Then F_CAL_W_PF_P.Value = 0
                    ' The count goes up on every pass, so the loop writes the register at most
                    ' four times even if the error never falls within ±0.05%.
                    Error_count = Error_count + 1
                Loop While (Val(F_CAL_W_PF_E.Text) > 0.05 Or Val(F_CAL_W_PF_E.Text) < -0.05) And Error_count < 4
                F_CAL_W_PF_P.Value = 100
                F_CAL_W_PF_P.Visible = False
            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If
    End Sub

    ''' <summary>
    ''' Corrects the reactive gain register by scaling it against the reactive power error, using
    ''' the same measure, write, wait and re-measure loop as the phase calibration.
    ''' </summary>
    Private Sub F_CAL_VAR_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_CAL_VAR_B.Click
        Dim Error_count As Byte = 0
        Dim gainvalue As Single
        Dim gain_len As Byte = 0
        Dim tempvalue2 As Single = 0
        gainvalue = 0
        If SerialPort1.IsOpen = True Then
            If Meter_Present.Text = "Meter Detected" Then
                If Val(F_CAL_VAR_IP.Text) = 0 Then
                    MsgBox("Reactive Power is out of Calibration input range")
                    Exit Sub
                End If
                F_CAL_VAR_P.Visible = True
                F_CAL_VAR_P.Minimum = 0
                F_CAL_VAR_P.Maximum = 120
                F_CAL_VAR_P.Value = 0
                Do
                    ' As in the phase loop, the first measurement is skipped when the error box
                    ' already holds a nonzero value.
                    If Val(F_CAL_VAR_E.Text) = 0 Then
                        Read_cmd_Send("PHA_VAR")
                        F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                        If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                        F_CAL_VAR.Text = Ins_dot(HexToBCD(GetData.Trim), 4)
                        tempvalue2 = Val(F_CAL_VAR.Text)
                        F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                        If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                        If Val(tempvalue2) < 0 Then tempvalue2 = 0
                        gainvalue = ((tempvalue2 - Val(F_CAL_VAR_IP.Text)) * 100) / Val(F_CAL_VAR_IP.Text)
                        If gainvalue < 0.001 And gainvalue > -0.001 Then gainvalue = 0
                        F_CAL_VAR_E.Text = gainvalue
                        gain_len = F_CAL_VAR_E.Text.Length
                        F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                        If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                        If gain_len > 5 Then gain_len = 5
                        F_CAL_VAR_E.Text = F_CAL_VAR_E.Text.Substring(0, gain_len)
                    End If
                    gainvalue = F_CAL_VAR_E.Text

                    F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                    If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                    Read_cmd_Send("PHA_VAR_GLSB")
                    tempvalue2 = HexToBCD(GetData.Trim)
                    ' A gain read of zero is treated as 1, so the scaling below starts from a
                    ' nonzero value.
                    If tempvalue2 = 0 Then tempvalue2 = 1
                    F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                    If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                    ' The gain is scaled inversely to the error: 32768 with an error of +2%
                    ' becomes 32768/1.02 ≈ 32125. A reading of zero gives an error of -100, which
                    ' divides by zero; the resulting infinity is clamped to 65535.
                    tempvalue2 = tempvalue2 / ((gainvalue / 100) + 1)
                    If tempvalue2 > 65535 Then
                        tempvalue2 = 65535
                    ElseIf tempvalue2 < 0 Then
                        tempvalue2 = 0
                    End If
                    F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                    If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                    ' Hex turns the clamped value into a whole number, giving at most four hex
                    ' digits.
                    Write_cmd_Send("PHA_VAR_GLSB", Hex(tempvalue2))
                    Sleep(2000)
                    F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                    If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                    Sleep(2000)
                    F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                    If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                    Sleep(3000)
                    F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                    If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                    Read_cmd_Send("PHA_VAR")
                    F_CAL_VAR.Text = Ins_dot(HexToBCD(GetData.Trim), 4)
                    tempvalue2 = Val(F_CAL_VAR.Text)
                    If Val(tempvalue2) < 0 Then tempvalue2 = 0
                    F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                    If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                    gainvalue = ((tempvalue2 - Val(F_CAL_VAR_IP.Text)) * 100) / Val(F_CAL_VAR_IP.Text)
                    If gainvalue < 0.001 And gainvalue > -0.001 Then gainvalue = 0
                    F_CAL_VAR_E.Text = gainvalue
                    gain_len = F_CAL_VAR_E.Text.Length
                    If gain_len > 5 Then gain_len = 5
                    F_CAL_VAR_E.Text = F_CAL_VAR_E.Text.Substring(0, gain_len)
                    F_CAL_VAR_P.Value = F_CAL_VAR_P.Value + 30
                    If F_CAL_VAR_P.Value >= 100 Then F_CAL_VAR_P.Value = 0
                    ' The same stopping rule applies here: within ±0.05%, or after four writes.
                    Error_count = Error_count + 1
                Loop While (Val(F_CAL_VAR_E.Text) > 0.05 Or Val(F_CAL_VAR_E.Text) < -0.05) And Error_count < 4
                F_CAL_VAR_P.Value = 100
                F_CAL_VAR_P.Visible = False
            Else
                MsgBox("Unable to establish connection with Meter. Please check connections")
            End If
        Else
            MsgBox("COM Port is not selected")
        End If
    End Sub

    ''' <summary>
    ''' Values above 400 or below zero are replaced by 288. That value is itself in range, so the
    ''' change it triggers does not reset the field again.
    ''' </summary>
    Private Sub Max_Volt_NL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Max_Volt_NL.TextChanged
        If Val(Max_Volt_NL.Text) > 400 Or Val(Max_Volt_NL.Text) < 0 Then
            Max_Volt_NL.Text = "288"
        End If
    End Sub

    ''' <summary>
    ''' Values above 1000 or below zero are replaced by 30. Text that Val reads as zero is accepted.
    ''' </summary>
    Private Sub Start_Curr_NL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start_Curr_NL.TextChanged
        If Val(Start_Curr_NL.Text) > 1000 Or Val(Start_Curr_NL.Text) < 0 Then
            Start_Curr_NL.Text = "30"
        End If
    End Sub

    ''' <summary>
    ''' These three handlers copy the meter constant between its three controls, so a change made in
    ''' any one of them shows up in the other two.
    ''' </summary>
    Private Sub Meter_Const_IP_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Meter_Const_IP.ValueChanged
        Meter_const_num.Value = Meter_Const_IP.Value
        Meter_Const_Enter.Value = Meter_Const_IP.Value
    End Sub

    Private Sub Meter_const_num_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Meter_const_num.ValueChanged
        Meter_Const_IP.Value = Meter_const_num.Value
        Meter_Const_Enter.Value = Meter_const_num.Value
    End Sub

    Private Sub Meter_Const_Enter_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Meter_Const_Enter.ValueChanged
        Meter_const_num.Value = Meter_Const_Enter.Value
        Meter_Const_IP.Value = Meter_Const_Enter.Value
    End Sub
End Class
