''' <summary>
''' Drives Form1 against a MeterLine meter process on its own pseudo-terminal. Covers port
''' selection, the meter-detection labels, live readings, and debug-mode register reads and writes.
''' Each Using declares the meter before the driver, so disposal runs in reverse: the driver closes
''' the serial port and form first, and only then is the meter killed, as MeterLine.Stop requires.
''' The driver's timer closes each message box the form raises and gathers its text in
''' driver.Messages, which some tests check exactly.
''' </summary>
Public Class SerialTests

    <Fact>
    Public Sub RefreshListShowsTheMeterPortAndChoosingItOpensIt()
        Using meter As New MeterLine(), driver As New FormDriver()
            Dim form = driver.Form
            form.RefreshList.PerformClick()
            Assert.Contains(meter.Port, form.SelectCom1.Items.Cast(Of String)())
            form.SelectCom1.DroppedDown = False
            form.SelectCom1.SelectedItem = meter.Port
            Assert.True(form.SerialPort1.IsOpen)
            Assert.Equal(meter.Port, form.SerialPort1.PortName)
            Assert.True(form.Big_dis.Visible)
            Assert.False(form.Com_select.Visible)
            Assert.True(form.EnterCalibration.Enabled)

            ' Refresh List closes the open port, so choosing the port after the meter stops must
            ' fail to open it. Messages then holds exactly one text, which also shows the first
            ' open raised no box.
            form.RefreshList.PerformClick()
            form.SelectCom1.DroppedDown = False
            meter.Stop()
            form.SelectCom1.SelectedItem = meter.Port
            Assert.False(form.SerialPort1.IsOpen)
            Assert.Single(driver.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub MeterDetectedOnAllTabsAndDisconnectedWhenItStopsAnswering()
        Using meter As New MeterLine(), driver As New FormDriver()
            Dim form = driver.Form
            Dim labels = {form.Meter_Present, form.Meter_Present_2, form.Meter_Present_3, form.Meter_Present_4}
            driver.Connect(meter)
            Assert.All(labels, Sub(l)
                                   Assert.Equal("Meter Detected", l.Text)
                                   Assert.Equal(Drawing.Color.Green, l.BackColor)
                               End Sub)
            ' Pausing the meter keeps the port present but unanswered, so only missing replies can
            ' turn the labels red. Resuming must bring them back within 10 seconds.
            meter.Answering(False)
            Assert.True(driver.PumpUntil(Function() form.Meter_Present.Text = "Meter Disconnected", 10))
            Assert.All(labels, Sub(l)
                                   Assert.Equal("Meter Disconnected", l.Text)
                                   Assert.Equal(Drawing.Color.Red, l.BackColor)
                               End Sub)
            meter.Answering(True)
            Assert.True(driver.PumpUntil(Function() form.Meter_Present.Text = "Meter Detected", 10))
        End Using
    End Sub

    <Fact>
    Public Sub LiveReadingsFollowTheLineAndStop()
        Using meter As New MeterLine(240, 10, 1, 50), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            form.RefreshInstantaniousData.PerformClick()
            Assert.True(form.UpdateTimer.Enabled)
            Assert.True(driver.PumpUntil(Function() Val(form.V.Text) > 0))
            Assert.InRange(Val(form.V.Text), 230, 250)
            Assert.InRange(Val(form.I.Text), 9.6, 10.4)
            Assert.Equal("50.00", form.Frequency_Display.Text)
            ' At 240 V, 10 A and PF 1 the power is 2400 W, so the 2.3–2.5 window expects W and VA
            ' shown in kW.
            Assert.InRange(Val(form.W.Text), 2.3, 2.5)
            Assert.InRange(Val(form.VA.Text), 2.3, 2.5)
            meter.SetLine(120, 5, 0.5, 60)
            Assert.True(driver.PumpUntil(Function() form.Frequency_Display.Text = "60.00"))
            ' Frequency changing first does not prove the other readings have; the extra 1.2 s
            ' lets them catch up. At 120 V, 5 A, PF 0.5: W = 300 gives 0.3, VAR = 600 × sin 60° ≈
            ' 519.6 gives about 0.52.
            driver.Pump(1200)
            Assert.InRange(Val(form.V.Text), 115, 125)
            Assert.InRange(Val(form.W.Text), 0.28, 0.32)
            Assert.InRange(Val(form.VAR.Text), 0.5, 0.54)
            form.RefreshInstantaniousData.PerformClick()
            Assert.False(form.UpdateTimer.Enabled)
            Assert.True(form.Meter_detect_Timer.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub LiveReadingsAfterRefreshListClosedThePortSayNoComPort()
        Using meter As New MeterLine(), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            form.RefreshList.PerformClick()
            form.SelectCom1.DroppedDown = False
            Assert.False(form.SerialPort1.IsOpen)
            form.RefreshInstantaniousData.PerformClick()
            Assert.Equal("No COM Port is opened!", form.Status.Text)
            Assert.False(form.UpdateTimer.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DebugModeReadsWritesAndMonitorsRegisters()
        Using meter As New MeterLine(), driver As New FormDriver()
            Dim form = driver.Form
            Dim grid = form.RegView
            driver.Connect(meter)
            form.Debug_button.PerformClick()
            Assert.True(grid.Visible)
            form.RefreshAll.PerformClick()
            Dim rows = Enumerable.Range(0, CInt(IO.File.ReadAllLines("Registers.txt").Length))
            Assert.All(rows, Sub(r) Assert.StartsWith("0x", CStr(grid.Item("value", r).Value)))
            Dim cfnum = rows.First(Function(r) CStr(grid.Item("regs", r).Value) = "CFNUM")
            Assert.Equal("0x8000", grid.Item("value", cfnum).Value)

            ' Writing 1234 with no prefix reads back as 0x1234, so entries are taken as hex.
            grid.Item("value", cfnum).Value = "1234"
            form.RefreshAll.PerformClick()
            Assert.Equal("0x1234", grid.Item("value", cfnum).Value)

            ' The single message confirms 0x123456 was rejected as too long, and the 0x1234
            ' readback shows nothing was written.
            grid.Item("value", cfnum).Value = "0x123456"
            Assert.Equal({"Value Range exceeds the register length"}, driver.Messages)
            form.RefreshAll.PerformClick()
            Assert.Equal("0x1234", grid.Item("value", cfnum).Value)

            Dim volts = rows.First(Function(r) CStr(grid.Item("regs", r).Value) = "PHA_V_RMS")
            Dim before = CStr(grid.Item("value", volts).Value)
            ' Marking the monitor cell lets live readings update this row. The 1150–1250 window
            ' for 120 V brackets ten counts per volt.
            grid.Item("monitor", volts).Value = "1"
            meter.SetLine(120, 10, 1, 50)
            form.RefreshInstantaniousData.PerformClick()
            Assert.True(driver.PumpUntil(Function() CStr(grid.Item("value", volts).Value) <> before))
            Assert.InRange(Convert.ToInt32(CStr(grid.Item("value", volts).Value), 16), 1150, 1250)
            form.RefreshInstantaniousData.PerformClick()
        End Using
    End Sub

End Class
