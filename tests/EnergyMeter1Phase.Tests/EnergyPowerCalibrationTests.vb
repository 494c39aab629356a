''' <summary>
''' Checks the energy-error and power-calibration tabs of the form through a FormDriver, mostly
''' against a MeterLine whose line the test sets. The energy tests type error percentages and
''' compare the register values that result. The power tests press each closed-loop Calibrate button
''' in its required order (voltage, current, active at UPF, active at PF 0.5, then reactive) and
''' check that the error shown ends within 0.05 %. The remaining tests cover out-of-range entries,
''' the meter constant shared across tabs, and the message each meter button gives when there is no
''' port or no meter.
''' </summary>
Public Class EnergyPowerCalibrationTests

    <Fact>
    Public Sub EnergyErrorCorrectionsAndSaveWriteTheirRegisters()
        Using meter As New MeterLine(), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            Dim before = driver.Registers()
            ' CFNUM starts at 32768. With a +2 % active error, 32768 / 1.02 ≈ 32125 = 0x7D7D; with
            ' a -1 % reactive error, 32768 / 0.99 ≈ 33099 = 0x814B.
            Assert.Equal("0x8000", before("CFNUM"))
            form.Act_cal_val_1.Text = "2"
            driver.Press(form.Act_cal_1)
            ' The applied correction moves to the previous-value box, and the entry returns to
            ' 0.0, ready for the next one.
            Assert.Equal("2", form.Act_prev_cal_1.Text)
            Assert.Equal("0.0", form.Act_cal_val_1.Text)
            form.Act_cal_val_2.Text = "2"
            driver.Press(form.Act_cal_2)
            form.React_cal_val_1.Text = "-1"
            driver.Press(form.Reac_cal_1)
            Dim after = driver.Registers()
            Assert.Equal("0x7D7D", after("CFNUM"))
            Assert.Equal("0x0F", after("PHA_DELAY"))
            Assert.Equal("0x814B", after("CFNUM_REACTIVE"))

            ' A second phase correction of 150 takes PHA_DELAY from 0x0F to 0x8F.
            form.Act_cal_val_2.Text = "150"
            driver.Press(form.Act_cal_2)
            Assert.Equal("0x8F", driver.Registers()("PHA_DELAY"))

            driver.AssertResets(form.Act_cal_val_1, "400", "0.0", "Please enter value with in range +/- 300%")

            driver.Press(form.Save)
            Dim saved = driver.Registers()
            Assert.Equal("0x02", saved("NO_LOAD_MIN"))
            Assert.Equal("0x0A", saved("NO_LOAD_SEC"))
            Assert.Equal("0x0C80", saved("METER_CONSTANT"))
            ' The meter writes its EEPROM file as "name decimal" lines, so 0x0A appears as 10.
            Assert.True(IO.File.ReadAllLines(IO.Path.Combine(meter.Folder, "eeprom.txt")).Contains("NO_LOAD_SEC 10"))

            ' A no-load start current of 0 saves 255 and 59 in place of 2 and 10.
            form.Start_Curr_NL.Text = "0"
            driver.Press(form.Save)
            saved = driver.Registers()
            Assert.Equal("0xFF", saved("NO_LOAD_MIN"))
            Assert.Equal("0x3B", saved("NO_LOAD_SEC"))
        End Using
    End Sub

    ''' <summary>Clicks a closed-loop Calibrate button and checks that the error ends within 0.05 %.</summary>
    Private Shared Sub Converges(driver As FormDriver, button As Button, errorBox As TextBox)
        driver.Press(button)
        Assert.InRange(Val(errorBox.Text), -0.05, 0.05)
    End Sub

    <Fact>
    Public Sub PowerCalibrationBringsEachReadingToItsReference()
        Using meter As New MeterLine(240, 10, 1, 50), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            Converges(driver, form.F_CAL_V_B, form.F_CAL_V_E)
            Converges(driver, form.F_CAL_I_B, form.F_CAL_I_E)
            ' The watt button stays disabled until its checkbox is ticked, and ticking the box
            ' shows the UPF reminder.
            Assert.False(form.F_CAL_W_B.Enabled)
            form.F_CAL_W_D.Checked = True
            Assert.Equal({"Make sure to have input set at UPF"}, driver.Messages)
            Converges(driver, form.F_CAL_W_B, form.F_CAL_W_E)
            driver.Registers()
            Assert.Equal("240.0", form.Vr.Text)
            Assert.Equal("10.00", form.Ir.Text)
            ' 240 V × 10 A at PF 1 = 2400 W, shown as 2.400.
            Assert.InRange(Val(form.Pact.Text), 2.399, 2.401)

            meter.SetLine(240, 10, 0.5, 50)
            form.F_CAL_W_PF_D.Checked = True
            Assert.True(form.F_CAL_W_PF_B.Enabled)
            Assert.False(form.F_CAL_W_B.Enabled)
            Converges(driver, form.F_CAL_W_PF_B, form.F_CAL_W_PF_E)
            form.F_CAL_VAR_D.Checked = True
            Assert.True(form.F_CAL_VAR_B.Enabled)
            Converges(driver, form.F_CAL_VAR_B, form.F_CAL_VAR_E)
            driver.Registers()
            Assert.InRange(Val(form.Pact.Text), 1.199, 1.201)
            ' 240 × 10 × 0.5 = 1200 W and 240 × 10 × sin 60° ≈ 2078.46 var, shown as 1.200 and
            ' 2.078.
            Assert.InRange(Val(form.Prea.Text), 2.078, 2.079)

            driver.Press(form.Save_Cal)
            ' 26449 is 0x6751, the status that the restart test reads back after Save And Exit.
            Assert.True(IO.File.ReadAllLines(IO.Path.Combine(meter.Folder, "eeprom.txt")).Contains("PHA_CAL_STATUS 26449"))
        End Using
    End Sub

    <Fact>
    Public Sub PowerCalibrationReferencesOutOfRangeAreReset()
        Using driver As New FormDriver()
            Dim form = driver.Form
            Dim cases = {
                (form.F_CAL_V_IP, "500", "240.0", " Input Voltage can range up to maximum of 450V"),
                (form.F_CAL_I_IP, "200", "10.00", " Input Current can range up to maximum of 100A"),
                (form.F_CAL_W_IP, "50000", "2400.000", "Active Power is out of Calibration input range"),
                (form.F_CAL_VAR_IP, "40000", "2078.460", "Reactive Power is out of Calibration input range"),
                (form.F_CAL_V_E, "abc", "0.00", "Enter a valid error percentage")}
            For Each entry In cases
                driver.AssertResets(entry.Item1, entry.Item2, entry.Item3, entry.Item4)
            Next
            ' 1200 is the PF 0.5 active reference, half of the 2400 W at UPF.
            Assert.Equal("1200", form.F_CAL_W_PF_IP.Text)
            driver.Messages.Clear()
            form.F_CAL_VAR_D.Checked = True
            ' Reactive calibration stays locked until both active-power points are done.
            Assert.Equal({"Active Power at both PF need to be calibrated prior to Reactive Power Calibration"}, driver.Messages)
            Assert.False(form.F_CAL_VAR_B.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub MeterConstantIsOneValueOnAllTabs()
        Using driver As New FormDriver()
            Dim form = driver.Form
            Dim boxes = {form.Meter_Const_IP, form.Meter_const_num, form.Meter_Const_Enter}
            For Each changed In boxes
                changed.Value += 100
                Assert.All(boxes, Sub(box) Assert.Equal(changed.Value, box.Value))
            Next
            ' Three steps of 100 from 3200, each copied to all three boxes, end at 3500.
            Assert.Equal(3500D, form.Meter_Const_Enter.Value)
        End Using
    End Sub

    ''' <summary>Clicks every button of these tabs that talks to the meter; each must show only the message.</summary>
    Private Shared Sub EachMeterButtonSays(driver As FormDriver, message As String)
        Dim form = driver.Form
        form.F_CAL_W_D.Checked = True
        ' The watt checkbox is ticked first so that F_CAL_W_B is enabled and reaches its meter
        ' check.
        For Each button In {form.Act_cal_1, form.Act_cal_2, form.Reac_cal_1, form.Save, form.F_CAL_V_B, form.F_CAL_I_B, form.F_CAL_W_B, form.Save_Cal}
            driver.Messages.Clear()
            driver.Press(button)
            Assert.Equal({message}, driver.Messages)
        Next
    End Sub

    <Fact>
    Public Sub WithThePortClosedEachMeterButtonSaysSo()
        Using driver As New FormDriver()
            EachMeterButtonSays(driver, "COM Port is not selected")
        End Using
    End Sub

    <Fact>
    Public Sub WithTheMeterAbsentEachMeterButtonSaysSo()
        Using meter As New MeterLine(), driver As New FormDriver()
            driver.Connect(meter)
            meter.Answering(False)
            ' Once the meter stops answering, the test waits up to 10 for the form to report the
            ' disconnection before it presses any button.
            Assert.True(driver.PumpUntil(Function() driver.Form.Meter_Present.Text = "Meter Disconnected", 10))
            EachMeterButtonSays(driver, "Unable to establish connection with Meter. Please check connections")
        End Using
    End Sub

End Class
