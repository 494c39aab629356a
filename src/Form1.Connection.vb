' Loads the register table from Registers.txt into MeterRegs and the RegView grid, lets the user
' pick and open a serial port, and polls the energy meter over that port for live readings. The
' constructor fills the port list, sets defaults and calls Reg_File_Read once, after which the
' shared reader is closed. Choosing a port opens SerialPort1 and switches the form to the large
' display. RefreshInstantaniousDataMethod pauses UpdateTimer and sends one read command per
' quantity through Read_cmd_Send and GetData. It writes each result to a pair of labels, then
' reads every monitored register when debug mode is on.
Imports System
Imports System.IO.Ports
Imports System.Threading
Imports System.IO
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variables and delegates "


    ''''Data to/from the Energy Meter
    Dim reader As Object = My.Computer.FileSystem.OpenTextFieldParser("Registers.txt")

    'Send and Recv buffers for UART
    Dim SendBuffer(20) As Char
    Dim ReceiveBuffer(200) As Char
    Dim ADDR_MAX As Byte

    ''' <summary>
    ''' Rows from the register file are stored from index 1 up to num_regs, so index 0 stays unused
    ''' and at most 75 register rows fit.
    ''' </summary>
    Dim MeterRegs(75) As REG_DETAILS

    'Register File Details
    Dim num_regs As UInt32 = 0
    Dim all_regs_update As Boolean = False
    Dim err_handle As Boolean = False
    ''' <summary>
    ''' When set, RefreshInstantaniousDataMethod leaves UpdateTimer disabled at its end instead of
    ''' restoring the state it saved.
    ''' </summary>
    Dim serial_err As Boolean = False

    Dim mul_cal_point As Boolean = True

    Dim cal_in_prog As Boolean = False
    ''''Multi-Point Calibration''''
    Delegate Sub SetPropertyCallback(ByVal ctrl As Control, ByVal property_val As String)
    Delegate Sub SetBarCallback(ByVal ctrol As Control, ByVal prop_val As Long)
    Delegate Sub ShowProgress()

#End Region

#Region "Multi Point"
    Dim LINE_CYCLE As Integer = 7
    Dim ILSB As Single = 0.01
    Dim VLSB As Single = 0.1
    Dim PLSB As Single = 0.1

    Dim Cal_Phase(5) As CAL_STAGE_PARAM
    Dim Cal_Phase_R(3) As CAL_STAGE_PARAM

    Dim sample_angle As Double = 5.625
    Dim init_phase As Boolean = True

#End Region

    Dim refresh_all As Boolean = True
    ''' <summary>
    ''' Starts True so the first refresh sends the single X character and flushes the input before
    ''' any read command.
    ''' </summary>
    Dim Comm_err As Boolean = True
    Dim reg_update_flag As Boolean = True

    ''' <summary>
    ''' Reg_File_Read must run after InitializeComponent because it fills RegView; the reader field
    ''' is already open here, since field initializers run before the constructor body.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Get a list of serial port names.
        Dim ports As Array = SerialPort.GetPortNames
        SelectCom1.Items.AddRange(ports)
        Meter_detect_Timer.Enabled = True
        Reg_File_Read()
        Com_select.Visible = True
        C1_Voltage.Text = "240"
        C2_Voltage.Text = "240"
        C3_Voltage.Text = "240"
        C4_Voltage.Text = "240"
        C2_Voltage_R.Text = "240"
        C1_Current.Text = "10.00"
        C2_Current.Text = "10.00"
        C3_Current.Text = "0.10"
        C4_Current.Text = "1.00"
        C2_Current_R.Text = "0.10"
        ' Freq_sel offers the integer items 128 and 256, and LINE_CYC_NUM defaults to the same
        ' 128.
        Freq_sel.Items.Clear()
        Freq_sel.Items.Add(128)
        Freq_sel.Items.Add(256)
        RichTextBox1.Text = "Stage 1: Enter the Error % of Active Energy at UPF. This stage calibrates Active Energy Gain." & vbCrLf & vbCrLf & _
            "Stage 2: After Stage 1 completion, enter the Error % of Active Energy at PF = 0.5 LAG. This Stage calibrates the Phase Compensation." & vbCrLf & vbCrLf & _
            "Stage 3: After completion of Stage 2, enter the Error % of Reactive Energy at PF = 0.5 LAG. This stage calibrates Reactive Energy Gain"
        SaveAndExit.Enabled = True
        Save.Enabled = True
        ' All three meter-constant spinners share the range 0 to 10000 in steps of 100 and start
        ' at 3200; Maximum is raised before Value is set, so 3200 is inside the range when
        ' assigned.
        Meter_const_num.Minimum = 0
        Meter_const_num.Maximum = 10000
        Meter_const_num.Increment = 100
        Meter_Const_Enter.Minimum = 0
        Meter_Const_Enter.Maximum = 10000
        Meter_Const_Enter.Increment = 100
        Meter_Const_IP.Minimum = 0
        Meter_Const_IP.Maximum = 10000
        Meter_Const_IP.Increment = 100
        Meter_const_num.Value = 3200
        Meter_Const_Enter.Value = 3200
        Meter_Const_IP.Value = 3200
        LINE_CYC_NUM.Text = "128"
    End Sub

    ''' <summary>
    ''' Each line is split on single spaces, so runs of spaces give empty fields, which are skipped.
    ''' Only non-empty tokens are counted, and even-numbered tokens are ignored. For tokens A B C D
    ''' E F G, C becomes the address, E the name and G the length, and the register is active only
    ''' if A is exactly active=1.
    ''' </summary>
    Private Sub Reg_File_Read()
        Dim currentRow As String()
        Dim row_count As Integer
        Dim currentField As String
        Dim field_count As Integer

        reader.TextFieldType = FileIO.FieldType.Delimited
        reader.delimiters = New String() {" "}
        ' One row is added before the loop and one per line read, so the grid holds one row more
        ' than there are registers; line n fills grid row n-1 and MeterRegs(n).
        RegView.Rows.Add(1)
        While Not reader.EndOfData
            Try
                ' ReadFields throws MalformedLineException before row_count changes, so a skipped
                ' line takes no register slot or number.
                currentRow = reader.ReadFields()
                row_count = row_count + 1
                field_count = 0
                RegView.Rows.Add(1)
                RegView.Item("Slno", row_count - 1).Value = row_count
                For Each currentField In currentRow
                    If currentField <> "" Then
                        field_count = field_count + 1
                        If field_count = 1 Then
                            If currentField = "active=1" Then
                                MeterRegs(row_count).RegStatus = True
                            Else
                                MeterRegs(row_count).RegStatus = False
                            End If
                        End If
                        If field_count = 3 Then
                            MeterRegs(row_count).RegAddr = currentField
                            RegView.Item("addr", row_count - 1).Value = currentField
                        End If
                        If field_count = 5 Then
                            MeterRegs(row_count).RegName = currentField
                            RegView.Item("regs", row_count - 1).Value = currentField
                        End If
                        If field_count = 7 Then
                            MeterRegs(row_count).RegLength = currentField
                            RegView.Item("length", row_count - 1).Value = currentField
                        End If
                        ' With the name token, the attribute comes from the row's "attr=R/W" token,
                        ' and monitoring is reset, so every register starts unmonitored.
                        If field_count = 5 Then
                            ' The match needs a whole field equal to attr=R/W, at any position in
                            ' the row.
                            If Array.IndexOf(currentRow, "attr=R/W") >= 0 Then
                                MeterRegs(row_count).RegAttr = True
                                RegView.Item("attrb", row_count - 1).Value = "R/W"
                            Else
                                MeterRegs(row_count).RegAttr = False
                                RegView.Item("attrb", row_count - 1).Value = "R"
                            End If
                            MeterRegs(row_count).RegMon = False
                            RegView.Item("monitor", row_count - 1).Value = "0"
                        End If
                    End If
                Next
            Catch ex As FileIO.MalformedLineException
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
            End Try
        End While
        ' The parser is closed here and the field is never reopened, so the file is read only once
        ' per form.
        reader.Close()
        ' num_regs bounds the monitoring loop in RefreshInstantaniousDataMethod, which walks
        ' MeterRegs(1) to MeterRegs(num_regs).
        num_regs = row_count
    End Sub

    ''' <summary>
    ''' Closing the port here means the next selection reopens it; dropping the list down prompts
    ''' the user to choose again.
    ''' </summary>
    Private Sub RefreshList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshList.Click
        If (SerialPort1.IsOpen = True) Then
            SerialPort1.Close()
        End If
        ' Get a list of serial port names.
        Dim ports As Array = SerialPort.GetPortNames
        SelectCom1.Items.Clear()
        SelectCom1.Items.AddRange(ports)
        'Set select combo text to empty initially
        SelectCom1.Text = ""
        SelectCom1.DroppedDown = True
    End Sub

    Private Sub SelectCom1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectCom1.SelectedIndexChanged

        ' And evaluates both sides; the port is closed only when it is open under a different
        ' name, so reselecting the open port changes nothing.
        If ((SerialPort1.PortName <> SelectCom1.SelectedItem) And (SerialPort1.IsOpen)) Then
            SerialPort1.Close()
        End If

        If (SerialPort1.IsOpen = False) Then
            SerialPort1.PortName = SelectCom1.SelectedItem

            Try
                ' On IOException or UnauthorizedAccessException the message is shown and the form
                ' stays on port selection; other exceptions propagate.
                SerialPort1.Open()
            Catch ex As Exception When TypeOf ex Is IOException Or TypeOf ex Is UnauthorizedAccessException
                MsgBox(ex.Message)
                Exit Sub
            End Try
            Status.Text = ""
            EnterCalibration.Enabled = True

            Com_select.Visible = False
            Big_dis.Visible = True
            RefreshInstantaniousData.Visible = True
            RefreshInstantaniousData.Location = New Drawing.Point(324, 347)

            Debug_button.Visible = True
            RegView.Visible = False
            RefreshAll.Visible = False
            RefreshInstantaniousData.Visible = True
            ' Resetting this text turns register monitoring off, because
            ' RefreshInstantaniousDataMethod reads monitored registers only while the text is
            ' Terminate Debug Mode.
            Debug_button.Text = "Enter Debug Mode"
            Debug_button.BackColor = Drawing.Color.Transparent
            Nor_dis.Visible = False

        End If


    End Sub

    ''' <summary>
    ''' Writes SendBuffer(0) through SendBuffer(SendCount - 1) one character at a time, calling
    ''' Sleep(2) after each. SendCount must not exceed 21, the buffer's length. A count of 0 sends
    ''' nothing, because SendCount - 1 becomes the Integer -1.
    ''' </summary>
    Private Sub SendToEnergyMeter(ByVal SendCount As Byte)
        Dim COUNT_IT As Int16

        For COUNT_IT = 0 To SendCount - 1
            SerialPort1.Write(SendBuffer, COUNT_IT, 1)
            Sleep(2)
        Next


    End Sub

    Private Sub RefreshInstantaniousDataMethod()
        Dim old_update_flag As Boolean
        ' UpdateTimer is disabled for the whole exchange and its earlier state kept. Each read
        ' below runs only while the timer stays disabled, so if it is enabled during the sequence,
        ' the remaining reads are skipped.
        old_update_flag = UpdateTimer.Enabled
        UpdateTimer.Enabled = False
        If Comm_err = True Then
            ' Sent only while Comm_err is set: one X, a Sleep(20), then the input is flushed and
            ' the flag cleared so later calls skip this step.
            SendBuffer(0) = "X"
            SendToEnergyMeter(1)
            Sleep(20)
            SerialPort1.DiscardInBuffer()
            Comm_err = False
        End If
        ' Drops any bytes already received before the first read command is sent.
        SerialPort1.DiscardInBuffer()
        If UpdateTimer.Enabled = False Then
            Read_cmd_Send("PHA_V_RMS")
            ' The trimmed reply passes through HexToBCD and then Ins_dot with 1 for voltage, 2 for
            ' current and frequency, and 7 for the powers. A value that Val reads as negative is
            ' shown as 0, and the text is copied to the matching large-display label.
            Vr.Text = Ins_dot(HexToBCD(GetData().Trim), 1)
            If Val(Vr.Text) < 0 Then Vr.Text = 0
            V.Text = Vr.Text

        End If
        If UpdateTimer.Enabled = False Then
            Read_cmd_Send("PHA_I_RMS")
            Ir.Text = Ins_dot(HexToBCD(GetData().Trim), 2)
            If Val(Ir.Text) < 0 Then Ir.Text = 0
            I.Text = Ir.Text
        End If
        If UpdateTimer.Enabled = False Then
            Read_cmd_Send("FREQUENCY")
            freq_ins.Text = Ins_dot(HexToBCD(GetData().Trim), 2)
            Frequency_Display.Text = freq_ins.Text
        End If
        If UpdateTimer.Enabled = False Then
            Read_cmd_Send("PHA_W")
            Pact.Text = Ins_dot(HexToBCD(GetData().Trim), 7)
            ' Power texts are cut to their first six characters before the negative check, and
            ' frequency is never clamped.
            Pact.Text = Pact.Text.Substring(0, 6)
            If Val(Pact.Text) < 0 Then Pact.Text = 0
            W.Text = Pact.Text
        End If
        If UpdateTimer.Enabled = False Then
            Read_cmd_Send("PHA_VAR")
            Prea.Text = Ins_dot(HexToBCD(GetData().Trim), 7)
            Prea.Text = Prea.Text.Substring(0, 6)
            If Val(Prea.Text) < 0 Then Prea.Text = 0
            VAR.Text = Prea.Text
        End If


        If UpdateTimer.Enabled = False Then
            Read_cmd_Send("PHA_VA")
            Papp.Text = Ins_dot(HexToBCD(GetData().Trim), 7)
            Papp.Text = Papp.Text.Substring(0, 6)
            If Val(Papp.Text) < 0 Then Papp.Text = 0
            VA.Text = Papp.Text
        End If


        If (Debug_button.Text = "Terminate Debug Mode") Then
            Dim COUNT_IT As Integer

            ' Each monitored row is read by register name; the raw reply is shown with a 0x prefix
            ' and no conversion, and the row is selected.
            For COUNT_IT = 1 To num_regs
                If (MeterRegs(COUNT_IT).RegMon = True And (UpdateTimer.Enabled = False)) Then
                    Read_cmd_Send(MeterRegs(COUNT_IT).RegName)
                    RegView.Item("value", COUNT_IT - 1).Value = "0x" + GetData().Trim
                    RegView.Rows(COUNT_IT - 1).Selected = True

                End If
            Next
        End If
        If serial_err = False Then  'only resume loop refresh if the com port is clean !
            UpdateTimer.Enabled = old_update_flag
        End If
    End Sub

End Class
