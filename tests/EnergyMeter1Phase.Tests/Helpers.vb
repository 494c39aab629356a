Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives a Form1 as a user does: pumps its messages, and closes each message box the form opens,
''' keeping the box's text in Messages.
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Public ReadOnly Form As Form1
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly closer As New Timer With {.Interval = 50}

    Public Sub New()
        Form = New Form1()
        AddHandler closer.Tick, AddressOf CloseMessageBoxes
        closer.Start()
        Form.Show()
        Pump(200)
    End Sub

    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim text = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(open)))
                open.Close()
            End If
        Next
    End Sub

    ''' <summary>Refresh List, choose the meter's port, and wait until the meter is detected.</summary>
    Public Sub Connect(meter As MeterLine)
        Press(Form.RefreshList)
        Form.SelectCom1.DroppedDown = False
        Form.SelectCom1.SelectedItem = meter.Port
        Assert.True(Form.SerialPort1.IsOpen)
        Assert.True(PumpUntil(Function() Form.Meter_Present.Text = "Meter Detected"), "meter not detected")
    End Sub

    ''' <summary>Types an entry into a box, which must reset it to the value given, with the message.</summary>
    Public Sub AssertResets(box As TextBox, entry As String, reset As String, message As String)
        Messages.Clear()
        box.Text = entry
        Assert.Equal(reset, box.Text)
        Assert.Equal({message}, Messages)
    End Sub

    ''' <summary>Opens the button's tab, as a user must, and clicks the button.</summary>
    Public Sub Press(button As Button)
        Dim parent As Control = button.Parent
        Do Until TypeOf parent Is TabPage
            parent = parent.Parent
        Loop
        Form.Main_Tabs.SelectedTab = DirectCast(parent, TabPage)
        button.PerformClick()
    End Sub

    ''' <summary>Every register as debug mode reads it from the meter: name, "0x..." value.</summary>
    Public Function Registers() As Dictionary(Of String, String)
        If Form.Debug_button.Text = "Enter Debug Mode" Then Press(Form.Debug_button)
        Press(Form.RefreshAll)
        Dim result As New Dictionary(Of String, String)
        For row = 0 To CInt(Form.RegView.Rows.Count) - 1
            Dim name = Form.RegView.Item("regs", row).Value
            If name IsNot Nothing Then result(CStr(name)) = CStr(Form.RegView.Item("value", row).Value)
        Next
        Return result
    End Function

    ''' <summary>Processes the form's messages for the given time.</summary>
    Public Sub Pump(milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Processes the form's messages until the condition holds; false after the timeout.</summary>
    Public Function PumpUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Stop()
        closer.Dispose()
        If Form.SerialPort1.IsOpen Then Form.SerialPort1.Close()
        Form.Close()
        Form.Dispose()
    End Sub
End Class

''' <summary>
''' The meter stand-in (stubs/Meter) on its own pseudo-terminal, /dev/ttyUSB9n, with its own line
''' and EEPROM files, so that tests do not share meter state.
''' </summary>
Public Class MeterLine
    Implements IDisposable

    Private Shared count As Integer = 0
    Public ReadOnly Port As String
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "meter" & Guid.NewGuid().ToString("N"))
    Private socat As Process

    Public Sub New(Optional volts As Double = 240, Optional amperes As Double = 10, Optional pf As Double = 1, Optional hertz As Double = 50)
        count += 1
        Port = "/dev/ttyUSB9" & count
        IO.Directory.CreateDirectory(Folder)
        SetLine(volts, amperes, pf, hertz)
        Start()
    End Sub

    Public Sub Start()
        Dim here = AppDomain.CurrentDomain.BaseDirectory
        Dim meter = String.Join(" ", {"mono", IO.Path.Combine(here, "Meter.exe"), IO.Path.Combine(here, "Registers.txt"),
                                      IO.Path.Combine(Folder, "line.txt"), IO.Path.Combine(Folder, "eeprom.txt")})
        socat = Process.Start(New ProcessStartInfo("socat", $"pty,link={Port},raw,echo=0 ""EXEC:{meter}""") With {.UseShellExecute = False})
        Dim until = Date.Now.AddSeconds(10)
        Do Until IO.File.Exists(Port) OrElse Date.Now > until
            Threading.Thread.Sleep(50)
        Loop
        Threading.Thread.Sleep(500)
    End Sub

    ''' <summary>Sets the line the meter measures, as a person edits its line file.</summary>
    Public Sub SetLine(volts As Double, amperes As Double, pf As Double, hertz As Double)
        IO.File.WriteAllText(IO.Path.Combine(Folder, "line.txt"),
                             FormattableString.Invariant($"V={volts}{vbLf}I={amperes}{vbLf}PF={pf}{vbLf}Hz={hertz}{vbLf}"))
    End Sub

    ''' <summary>Pauses (False) or resumes (True) the stand-in: a meter that stops answering, port still there.</summary>
    Public Sub Answering(yes As Boolean)
        Process.Start("pkill", $"-{If(yes, "CONT", "STOP")} -P {socat.Id}").WaitForExit()
    End Sub

    ''' <summary>Ends the stand-in; the program must have closed the port first.</summary>
    Public Sub [Stop]()
        Answering(True)
        Process.Start("kill", socat.Id.ToString()).WaitForExit()
        socat.WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
        IO.Directory.Delete(Folder, True)
    End Sub
End Class
