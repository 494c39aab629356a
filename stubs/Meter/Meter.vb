' Stand-in for the single-phase energy meter, for machines that have none. It is not the meter's
' firmware: it answers the program's frames on standard input and output (socat joins it to a
' pseudo-terminal), keeps the registers named in Registers.txt, and computes its readings from a
' line (voltage, current, power factor, frequency) that a person sets in a small text file.
' Usage: mono Meter.exe Registers.txt line.txt eeprom.txt
Imports System.Globalization
Imports System.IO

Module Meter

    ' The stand-in's own fixed scale factors from the line to its raw counts.
    Const V_COUNTS As Double = 11.0      ' RMS count per volt
    Const I_COUNTS As Double = 131.0     ' RMS count per ampere
    Const W_COUNTS As Double = 9500.0    ' power count per line cycle per watt
    Const VAR_COUNTS As Double = 9400.0  ' per var
    Const VA_COUNTS As Double = 9300.0   ' per VA
    Const ENERGY_COUNTS As Double = 1000.0 ' energy count per line cycle per watt (var)
    ' Phase error of the stand-in's current channel, in degrees, that PHA_DELAY corrects.
    Const PHASE_ERROR As Double = 7 * 5.625 / 128

    ' Register values at first start, before any EEPROM image exists: a few percent off the line.
    ReadOnly Defaults As New Dictionary(Of String, ULong) From {
        {"LINE_CYC", 7}, {"MODE1", &HA}, {"MODE1_DEF", &HA},
        {"PHA_V_RMS_GLSB", 30500}, {"PHA_I_RMS_GLSB", 25600},
        {"PHA_W_GAIN", &H4000}, {"PHA_W_GLSB", 35300},
        {"PHA_VA_GAIN", &H4000}, {"PHA_VA_GLSB", 36000},
        {"PHA_VAR_GAIN", &H4000}, {"PHA_VAR_GLSB", 35700},
        {"CFNUM", &H8000}, {"CFDEN", 1}, {"CFNUM_REACTIVE", &H8000}, {"CFDEN_REACTIVE", 1}}

    ' Registers computed from the line rather than kept.
    ReadOnly Readings As String() = {"PHA_V_RMS", "PHA_I_RMS", "FREQUENCY", "PHA_W", "PHA_VAR", "PHA_VA"}
    ReadOnly RawReadings As String() = {"PHA_V_RMS_RAW2", "PHA_I_RMS_RAW2", "PHA_W_RAW", "PHA_VAR_RAW",
                                        "PHA_VA_RAW", "ENERGY_W_L_RAW", "ENERGY_REACTIVE_RAW"}

    ReadOnly NameAt As New Dictionary(Of String, String)   ' address -> register name
    ReadOnly Length As New Dictionary(Of String, Integer)  ' register name -> bytes
    ReadOnly Value As New Dictionary(Of String, ULong)     ' register name -> value
    Dim lineFile, eepromFile As String
    Dim measurementEnds As Date = Date.MinValue

    Sub Main(args As String())
        lineFile = args(1)
        eepromFile = args(2)
        For Each row In File.ReadAllLines(args(0))
            Dim fields = row.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If fields.Length < 7 Then Continue For
            NameAt(fields(2).ToUpperInvariant()) = fields(4)
            Length(fields(4)) = CInt(fields(6))
            Value(fields(4)) = If(Defaults.ContainsKey(fields(4)), Defaults(fields(4)), 0UL)
        Next
        If Not File.Exists(lineFile) Then File.WriteAllText(lineFile, "V=240" & vbLf & "I=10" & vbLf & "PF=1.0" & vbLf & "Hz=50" & vbLf)
        LoadEeprom()
        Measure()

        Dim input = Console.OpenStandardInput()
        Dim output = Console.OpenStandardOutput()
        Dim frame As String = ""
        Do
            Dim b = input.ReadByte()
            If b < 0 Then Exit Do
            If Chr(b) <> "X"c Then
                frame &= Chr(b)
                Continue Do
            End If
            Dim reply = Answer(frame)
            frame = ""
            Dim bytes = Text.Encoding.ASCII.GetBytes(reply)
            output.Write(bytes, 0, bytes.Length)
            output.Flush()
        Loop
    End Sub

    ''' <summary>The reply to one frame, the X that ends it taken off.</summary>
    Function Answer(frame As String) As String
        Select Case If(frame = "", "", frame.Substring(0, 1))
            Case "E" : Return "QX"
            Case "C" : Return "CX"
            Case "S"
                File.WriteAllLines(eepromFile, Value.Select(Function(r) r.Key & " " & r.Value.ToString()))
                Return "SX"
            Case "L"
                LoadEeprom()
                Return "LX"
            Case "R", "W"
                Dim name As String = Nothing
                If frame.Length < 4 OrElse Not NameAt.TryGetValue(frame.Substring(1, 3).ToUpperInvariant(), name) Then Return frame.PadRight(4, "0"c).Substring(0, 4) & "X"
                If frame(0) = "W"c Then
                    Write(name, FromMeterHex(frame.Substring(4)))
                    Return frame.Substring(0, 4) & "X"
                End If
                Return frame.Substring(0, 4) & ToMeterHex(Read(name), Length(name)) & "X"
            Case Else : Return "X"
        End Select
    End Function

    Sub Write(name As String, data As ULong)
        Value(name) = data
        ' 03 starts one measurement over 2^LINE_CYC line cycles.
        If name = "CAL_CONTROL" AndAlso (data And 3UL) = 3UL Then
            measurementEnds = Date.Now.AddSeconds(LineCycles() / Line()("HZ"))
        End If
    End Sub

    Function Read(name As String) As ULong
        If name = "CAL_CONTROL" AndAlso measurementEnds <> Date.MinValue AndAlso Date.Now >= measurementEnds Then
            measurementEnds = Date.MinValue
            Measure()
            Value(name) = (Value(name) And Not 3UL) Or 1UL
        End If
        If Readings.Contains(name) Then Return Reading(name)
        Return Value(name)
    End Function

    Function LineCycles() As Double
        Return 2 ^ Value("LINE_CYC")
    End Function

    ''' <summary>Reads the line file: V, I, PF and Hz, one "name=value" a line.</summary>
    Function Line() As Dictionary(Of String, Double)
        Dim result As New Dictionary(Of String, Double) From {{"V", 0}, {"I", 0}, {"PF", 1}, {"HZ", 50}}
        For Each entry In File.ReadAllLines(lineFile)
            Dim parts = entry.Split("="c)
            If parts.Length = 2 Then result(parts(0).Trim().ToUpperInvariant()) = Double.Parse(parts(1), CultureInfo.InvariantCulture)
        Next
        Return result
    End Function

    ''' <summary>Angle of the current behind the voltage as the meter sees it, in radians.</summary>
    Function Angle(pf As Double) As Double
        Return (Math.Acos(pf) * 180 / Math.PI + PHASE_ERROR + Offset("PHA_DELAY") * 5.625 / 128) * Math.PI / 180
    End Function

    ''' <summary>Latches the raw readings of one measurement window from the line.</summary>
    Sub Measure()
        Dim l = Line(), cycles = LineCycles()
        Dim v = l("V"), i = l("I"), theta = Angle(l("PF"))
        Value("PHA_V_RMS_RAW2") = CULng((v * V_COUNTS) ^ 2 * 65536)
        Value("PHA_I_RMS_RAW2") = CULng((i * I_COUNTS) ^ 2 * 65536)
        Value("PHA_W_RAW") = Signed(v * i * Math.Cos(theta) * W_COUNTS * 64 * cycles, 8)
        Value("PHA_VAR_RAW") = Signed(v * i * Math.Sin(theta) * VAR_COUNTS * 64 * cycles, 8)
        Value("PHA_VA_RAW") = CULng(v * i * VA_COUNTS * 64 * cycles)
        Value("ENERGY_W_L_RAW") = Signed((v * i * Math.Cos(theta) * ENERGY_COUNTS + Offset("PHA_W_OFF") / 64) * Gain("PHA_W_GAIN") * cycles * 256, 8)
        Value("ENERGY_REACTIVE_RAW") = Signed((v * i * Math.Sin(theta) * ENERGY_COUNTS + Offset("PHA_VAR_OFF") / 64) * Gain("PHA_VAR_GAIN") * cycles * 256, 8)
    End Sub

    ''' <summary>A displayed reading, in the units the program expects, from the line and registers.</summary>
    Function Reading(name As String) As ULong
        Dim l = Line()
        Dim v = l("V"), i = l("I"), theta = Angle(l("PF"))
        Select Case name
            Case "PHA_V_RMS" : Return Rms(v * V_COUNTS, "PHA_V_RMS")
            Case "PHA_I_RMS" : Return Rms(i * I_COUNTS, "PHA_I_RMS")
            Case "FREQUENCY" : Return CULng(l("HZ") * 100)
            Case "PHA_W" : Return Power(v * i * Math.Cos(theta) * W_COUNTS, "PHA_W")
            Case "PHA_VAR" : Return Power(v * i * Math.Sin(theta) * VAR_COUNTS, "PHA_VAR")
            Case Else : Return Power(v * i * VA_COUNTS, "PHA_VA")
        End Select
    End Function

    ''' <summary>RMS reading: the offset adds to the squared count, the GLSB scales the count.</summary>
    Function Rms(count As Double, reg As String) As ULong
        Dim squared = Math.Max(0, count * count + Offset(reg & "_OFF"))
        Return CULng(Math.Sqrt(squared) * Value(reg & "_GLSB") / 32768)
    End Function

    ''' <summary>Power reading in 0.0001 units: the offset adds to the count per line cycle (64 per power count).</summary>
    Function Power(count As Double, reg As String) As ULong
        Dim withOffset = count + If(Value.ContainsKey(reg & "_OFF"), Offset(reg & "_OFF") / 64, 0)
        Return Signed(withOffset * Value(reg & "_GLSB") / 32768 * Gain(reg & "_GAIN"), 4)
    End Function

    Function Gain(reg As String) As Double
        Return Value(reg) / 16384
    End Function

    ''' <summary>A signed register as a number.</summary>
    Function Offset(reg As String) As Double
        Dim bits = 8 * Length(reg)
        Dim raw = Value(reg)
        Return If(raw >= 2UL ^ (bits - 1), raw - 2 ^ bits, raw)
    End Function

    ''' <summary>A signed number as a register of the given bytes (two's complement).</summary>
    Function Signed(number As Double, bytes As Integer) As ULong
        Dim whole = CLng(Math.Round(number))
        If bytes = 8 Then Return CULng(whole And Long.MaxValue) Or If(whole < 0, &H8000000000000000UL, 0UL)
        Return CULng(whole And ((1L << (8 * bytes)) - 1))
    End Function

    ''' <summary>Value as 2*bytes hex digits, least significant byte first.</summary>
    Function ToMeterHex(number As ULong, bytes As Integer) As String
        Dim result As String = ""
        For b = 0 To bytes - 1
            result &= ((number >> (8 * b)) And &HFFUL).ToString("X2")
        Next
        Return result
    End Function

    Function FromMeterHex(data As String) As ULong
        Dim result As ULong = 0
        For b = data.Length \ 2 - 1 To 0 Step -1
            result = (result << 8) Or Convert.ToUInt64(data.Substring(2 * b, 2), 16)
        Next
        Return result
    End Function

    Sub LoadEeprom()
        If Not File.Exists(eepromFile) Then Return
        For Each entry In File.ReadAllLines(eepromFile)
            Dim parts = entry.Split(" "c)
            If Value.ContainsKey(parts(0)) Then Value(parts(0)) = ULong.Parse(parts(1))
        Next
    End Sub

End Module
