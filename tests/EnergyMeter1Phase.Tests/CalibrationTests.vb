''' <summary>
''' Drives the calibration form against a meter on a serial line and checks both what the form shows
''' and what the meter's registers hold afterwards. Each test opens a MeterLine and a FormDriver in
''' one Using block, connects, then presses the form's controls in the order the flow needs: Enter
''' Calibration, then Single or Multi Point, then one YES or NO per stage. Between stages the test
''' changes the line the meter measures, so each stage sees the load its prompt asks for. Registers
''' are compared as the hex strings the driver reads back.
''' </summary>
Public Class CalibrationTests

    <Fact>
    Public Sub EnterCalibrationPutsTheMeterInCalibrationMode()
        Using meter As New MeterLine(), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            driver.Press(form.EnterCalibration)
            Assert.Equal({"Select either Single Point Calibration or Multi Point Calibration"}, driver.Messages)
            Assert.True(form.Single_point.Enabled)
            Assert.True(form.Multi_Point.Enabled)
            Dim registers = driver.Registers()
            ' LINE_CYC 0x07 makes the meter measure over 2^7 = 128 line cycles, a window of 2.56 s
            ' at 50 Hz.
            Assert.Equal("0x01", registers("CAL_CONTROL"))
            Assert.Equal("0x07", registers("LINE_CYC"))
        End Using
    End Sub

    <Fact>
    Public Sub EnterCalibrationAbortsOnLineCyclesOutOfRange()
        Using meter As New MeterLine(), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            ' 100 is not a power of two between 16 and 256, so entry is refused, the box falls
            ' back to 128 and CAL_CONTROL stays 0x00.
            form.LINE_CYC_NUM.Text = "100"
            driver.Press(form.EnterCalibration)
            Assert.Equal({" Line Cycles must power of 2 between 16 to 256.  Aborting Calibration.."}, driver.Messages)
            Assert.Equal("128", form.LINE_CYC_NUM.Text)
            Assert.False(form.Single_point.Enabled)
            Assert.Equal("0x00", driver.Registers()("CAL_CONTROL"))
        End Using
    End Sub

    ''' <summary>Enter Calibration Mode, then Single (or Multi) Point: PROCEED is offered.</summary>
    Private Shared Sub StartCalibration(driver As FormDriver, multi As Boolean)
        driver.Press(driver.Form.EnterCalibration)
        driver.Press(If(multi, driver.Form.Multi_Point, driver.Form.Single_point))
        ' Both checks make sure each caller starts at a stage prompt, so its next YES or NO acts
        ' on stage one.
        Assert.True(driver.Form.Initiate_YES.Enabled)
        Assert.StartsWith("*Proceed with", driver.Form.Cal_Stage.Text)
    End Sub

    <Fact>
    Public Sub SinglePointCalibrationMakesTheReadingsMatchTheLine()
        Using meter As New MeterLine(240, 10, 1, 50), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            StartCalibration(driver, False)
            ' The first YES measures unity PF at 240 V and 10 A. The prompt then asks for PF 0.5,
            ' so the line is switched before the second YES ends the run.
            form.Initiate_YES.PerformClick()
            Assert.Contains("V=240 and I=10.00 at PF=0.5", form.Cal_Stage.Text)
            meter.SetLine(240, 10, 0.5, 50)
            form.Initiate_YES.PerformClick()
            Assert.False(form.Initiate_YES.Enabled)
            Dim first = driver.Registers()
            Assert.Equal("0x00", first("CAL_CONTROL"))
            meter.SetLine(240, 10, 1, 50)
            ' Registers() is called again after PF 1 is restored so that the displayed readings
            ' refresh; 240 V × 10 A = 2400 W, shown as 2.40.
            driver.Registers()
            Assert.InRange(Val(form.Vr.Text), 239, 241)
            Assert.InRange(Val(form.Ir.Text), 9.95, 10.05)
            Assert.InRange(Val(form.Pact.Text), 2.39, 2.41)

            ' In the second run the current is still 10 A and only the first stage is accepted.
            ' The voltage and active-power gains must move, and the current gain must come out as
            ' before.
            meter.SetLine(250, 10, 1, 50)
            StartCalibration(driver, False)
            form.Initiate_YES.PerformClick()
            form.Initiate_NO.PerformClick()
            Dim second = driver.Registers()
            Assert.NotEqual(first("PHA_V_RMS_GLSB"), second("PHA_V_RMS_GLSB"))
            Assert.NotEqual(first("PHA_W_GLSB"), second("PHA_W_GLSB"))
            Assert.Equal(first("PHA_I_RMS_GLSB"), second("PHA_I_RMS_GLSB"))
        End Using
    End Sub

    <Fact>
    Public Sub MultiPointCalibrationRunsActiveAndReactiveStagesThenSkipsCleanly()
        Using meter As New MeterLine(240, 10, 1, 50), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            Dim before = driver.Registers()
            StartCalibration(driver, True)
            ' The stages are given as (volts, amperes, PF). Stages 3 and 4 use Cal_I/100 = 0.1 A
            ' and Cal_I/10 = 1 A, the same rule the last test checks with 15 A.
            Dim lines = {(240, 10.0, 1.0), (240, 10.0, 0.5), (240, 0.1, 1.0), (240, 1.0, 1.0), (240, 10.0, 0.5), (240, 0.1, 0.5)}
            For Each line In lines
                ' The prompt is checked before the line changes, so a stage that asks for another
                ' voltage fails here.
                Assert.Contains($"V={line.Item1} and I=", form.Cal_Stage.Text)
                meter.SetLine(line.Item1, line.Item2, line.Item3, 50)
                form.Initiate_YES.PerformClick()
            Next
            Assert.False(form.Initiate_YES.Enabled)
            Assert.Equal("Initiate Calibration Process ?", form.Cal_Stage.Text)
            Dim after = driver.Registers()
            Assert.Equal("0x00", after("CAL_CONTROL"))
            For Each written In {"PHA_V_RMS_GLSB", "PHA_W_GLSB", "PHA_I_RMS_GLSB", "PHA_DELAY", "CFNUM", "PHA_VAR_GLSB", "CFNUM_REACTIVE"}
                Assert.NotEqual(before(written), after(written))
            Next
            meter.SetLine(240, 10, 1, 50)
            driver.Registers()
            Assert.InRange(Val(form.Vr.Text), 239, 241)
            Assert.InRange(Val(form.Ir.Text), 9.95, 10.05)

            ' This run answers YES only to stages 3 and 5, with PF 0.9 from stage 5 on. The form
            ' must still finish, leave CAL_CONTROL at 0x00 and accept a new start.
            StartCalibration(driver, True)
            For stage = 1 To 6
                If stage = 5 Then meter.SetLine(240, 10, 0.9, 50)
                If stage = 3 Or stage = 5 Then form.Initiate_YES.PerformClick() Else form.Initiate_NO.PerformClick()
            Next
            Assert.False(form.Initiate_NO.Enabled)
            Dim skipped = driver.Registers()
            Assert.Equal("0x00", skipped("CAL_CONTROL"))
            Assert.Equal("0xFFFF", skipped("PHA_VAR_GLSB"))
            StartCalibration(driver, False)
        End Using
    End Sub

    <Fact>
    Public Sub NegativeActivePowerAbortsStageOneBeforeAnyGainIsWritten()
        ' PF -0.5 puts the current 120° behind the voltage, so active power is 240 × 10 × -0.5 =
        ' -1200 W, which stage one must refuse.
        Using meter As New MeterLine(240, 10, -0.5, 50), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            Dim before = driver.Registers()
            ' Both flows run on one connection, so the second start also shows that the abort left
            ' the form ready for another run.
            For Each multi In {False, True}
                StartCalibration(driver, multi)
                driver.Messages.Clear()
                form.Initiate_YES.PerformClick()
                Assert.Equal({"Negetive Active Power Registered. Aborting Calibration"}, driver.Messages)
                Assert.False(form.Initiate_YES.Enabled)
                Dim after = driver.Registers()
                Assert.Equal("0x00", after("CAL_CONTROL"))
                For Each gain In {"PHA_V_RMS_GLSB", "PHA_W_GLSB", "PHA_VA_GLSB"}
                    Assert.Equal(before(gain), after(gain))
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SaveToEepromKeepsTheRegistersOverARestart()
        Using meter As New MeterLine(), driver As New FormDriver()
            Dim form = driver.Form
            driver.Connect(meter)
            Dim grid = form.RegView
            driver.Registers()
            ' CFNUM is found by name among the first 45 grid rows and edited there, so the save
            ' must take its values from the grid.
            Dim cfnum = Enumerable.Range(0, 45).First(Function(r) CStr(grid.Item("regs", r).Value) = "CFNUM")
            grid.Item("value", cfnum).Value = "0x4321"
            form.Max_Current.Text = "40"
            driver.Press(form.SaveAndExit)
            Assert.Equal("EnergyMeter calibration saved!", form.StatusCalibration.Text)

            driver.Press(form.RefreshList)
            form.SelectCom1.DroppedDown = False
            ' The meter loads its EEPROM file when it starts, so after the restart it only reads
            ' back values that Save And Exit stored.
            meter.Stop()
            meter.Start()
            driver.Connect(meter)
            Dim saved = driver.Registers()
            Assert.Equal("0x4321", saved("CFNUM"))
            ' The calibration settings are saved along with it: 0x00F0 = 240 V, 0x000A = 10 A,
            ' 0x0032 = 50 Hz, 0x0080 = 128 cycles, 0x0C80 = 3200, and 0x28 = 40 from Max_Current.
            Assert.Equal("0x00F0", saved("CALIBRATION_VOLTAGE"))
            Assert.Equal("0x000A", saved("CALIBRATION_CURRENT"))
            Assert.Equal("0x0032", saved("CALIBRATION_FRQUENCY"))
            Assert.Equal("0x0080", saved("CALIBRATION_LINE_CYCLE"))
            Assert.Equal("0x0C80", saved("METER_CONSTANT"))
            Assert.Equal("0x28", saved("MAXIMUM_CURRENT"))
            Assert.Equal("0x6751", saved("PHA_CAL_STATUS"))
        End Using
    End Sub

    <Fact>
    Public Sub CalibrationInputsResetWrongEntriesWithTheirMessage()
        ' With no meter, only the input checks run. Each AssertResets types a value and expects
        ' the box's reset value and exactly one message.
        Using driver As New FormDriver()
            Dim form = driver.Form
            Dim cases = {
                (form.C1_Current, "abc", "10.00", "Enter Valid parameter value"),
                (form.C1_Current, "25", "20", "Calibration current is more than Maximum permissible current"),
                (form.C2_Current, "abc", "20", "Enter Valid parameter value"),
                (form.C2_Current, "5", "20", "Phase 2 Calibration Current should be same as that of Phase 1 Calibration"),
                (form.C3_Current, "abc", "0.2", "Enter Valid parameter value"),
                (form.C3_Current, "20", "0.2", "Phase 3 Calibration current has to be lesser than that of Phase 1"),
                (form.C4_Current, "abc", "2", "Enter Valid parameter value"),
                (form.C4_Current, "20", "2", "Phase 4 Calibration current has to be lesser than that of Phase 1"),
                (form.C1_PF, "abc", "1.0", "Enter Valid parameter value"),
                (form.C1_PF, "0.5", "1.0", "Phase 1 Calibration Power Factor should be 1.0"),
                (form.C2_PF, "1.0", "0.5", "Phase 2 Calibration Power Factor should be 0.5"),
                (form.C3_PF, "0.5", "1.0", "Phase 3 Calibration Power Factor should be 1.0"),
                (form.C4_PF, "0.5", "1.0", "Phase 4 Calibration Power Factor should be 1.0"),
                (form.Line_Freq_Enter, "", "50", "Enter Valid parameter value"),
                (form.Line_Freq_Enter, "fifty", "50", "Enter Valid parameter value")}
            For Each entry In cases
                driver.AssertResets(entry.Item1, entry.Item2, entry.Item3, entry.Item4)
            Next
            driver.Messages.Clear()
            form.C2_Voltage_R.Text = "abc"
            Assert.Equal("240", form.C2_Voltage_R.Text)
            Assert.Empty(driver.Messages)

            driver.Messages.Clear()
            ' Valid entries raise no message; with 15 A, C3 = 15/100 = 0.15 and C4 = 15/10 = 1.5.
            form.Cal_I.Text = "15"
            form.Line_Freq_Enter.Text = "60"
            Assert.Empty(driver.Messages)
            Assert.Equal({"15", "15", "0.15", "1.5"}, {form.C1_Current.Text, form.C2_Current.Text, form.C3_Current.Text, form.C4_Current.Text})
        End Using
    End Sub

End Class
