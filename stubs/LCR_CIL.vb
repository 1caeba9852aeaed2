' Stand-in for the meter's communication library (namespace LCR_CIL) and for the handheld meter
' behind it, which cannot be had here. Only the members that the program calls. The part between
' the probes is named by a small text file whose path is in the environment variable LCR_PROBES,
' read again at every measurement: "R 4.7k", "C 100n 0.2" (with its series resistance),
' "L 10u 0.05", "D 0.65" (a diode, anode on the first probe; a negative voltage turns it round),
' "SHORT" or "OPEN" (an empty file is OPEN too). No file means no meter attached. The readings
' are worked out from that part and the setup in force.
Imports System.IO
Imports LCR_PC_IF.LCR_Const

Namespace Global.LCR_CIL

    Public Class LCR_COMMANDS
        Public Enum CONNECTION_STATE
            CS_CONNECTED = 0
            CS_DOING_CALIBRATE = 1
            CS_ON_MEASUREMENT = 2
            CS_DISCONNECTED = 3
            CS_FAIL = 5
        End Enum

        Public Class Device_Display
            Public Enum MEASUREMENT_STATUS
                MSS_CALIB = 6
                MSS_OK = 7
            End Enum
        End Class
    End Class

    Public Class LCR_Com
        ' A reading past what the meter can measure (100 MOhm), in mOhm.
        Const OVER_RANGE As Double = 100000000000.0
        ' Diode test: test current in uA and the open-circuit voltage in mV.
        Const DIODE_CURRENT As Double = 1000
        Const DIODE_OPEN_MV As Double = 3000
        Private ReadOnly FREQUENCIES() As Double = {1000, 100, 120, 1000, 10000, 100000}

        Private measurementSetup As UInt32 = MSM_SETUP_DEFAULT
        Private measurementParameter As UInt32 = 0
        Private systemInformation As UInt32 = SYS_INFO_DEFAULT
        Private calibrationConfig As UInt32 = CALCF_CLEAR
        Private calibrating As Boolean = False
        Private attached As Boolean = False

        Public PrimaryValue As Single
        Public SecondaryValue As Single
        Public ForwardVoltage As Single
        Public ForwardCurrent As Single
        Public ReverseVoltage As Single
        Public ReverseCurrent As Single
        Public SoftwareSN As UInt32 = 0
        Public HardwareSN As UInt32 = 0

        ' What the probes file names: kind R, C, L, D, SHORT or OPEN, its value and the extra figure.
        Private Class Part
            Public Kind As String = "OPEN"
            Public Value As Double
            Public Extra As Double
        End Class

        Private Shared Function ReadProbes() As Part
            Dim path As String = Environment.GetEnvironmentVariable("LCR_PROBES")
            If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then Return Nothing
            Dim words() As String = File.ReadAllText(path).Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Dim p As New Part
            If words.Length = 0 Then Return p
            p.Kind = words(0).ToUpperInvariant()
            If words.Length > 1 Then p.Value = ParseValue(words(1))
            If words.Length > 2 Then p.Extra = ParseValue(words(2))
            If p.Kind = "SHORT" Then
                p.Kind = "R"
                p.Value = 0.01
            End If
            Return p
        End Function

        ' "4.7k" -> 4700, "100n" -> 1E-07
        Private Shared Function ParseValue(text As String) As Double
            Dim prefixes As String = "pnumkMG"
            Dim factors() As Double = {0.000000000001, 0.000000001, 0.000001, 0.001, 1000.0, 1000000.0, 1000000000.0}
            Dim i As Integer = prefixes.IndexOf(text.Substring(text.Length - 1), StringComparison.Ordinal)
            If i < 0 Then Return Double.Parse(text, Globalization.CultureInfo.InvariantCulture)
            Return Double.Parse(text.Substring(0, text.Length - 1), Globalization.CultureInfo.InvariantCulture) * factors(i)
        End Function

        Private Shared Function Shift(mask As UInt32) As Integer
            Dim n As Integer = 0
            While mask <> 0 AndAlso (mask And 1UI) = 0
                mask >>= 1
                n += 1
            End While
            Return n
        End Function

        Private Shared Function GetField(word As UInt32, mask As UInt32) As UInt32
            Return (word And mask) >> Shift(mask)
        End Function

        Private Shared Function SetField(word As UInt32, mask As UInt32, value As UInt32) As UInt32
            Return (word And Not mask) Or ((value << Shift(mask)) And mask)
        End Function

        Public Function GetMeasurementSetup(mask As UInt32) As UInt32
            Return GetField(measurementSetup, mask)
        End Function
        Public Sub SetMeasurementSetup(mask As UInt32, value As UInt32)
            measurementSetup = SetField(measurementSetup, mask, value)
        End Sub
        Public Function GetMeasurementParameter(mask As UInt32) As UInt32
            Return GetField(measurementParameter, mask)
        End Function
        Public Function GetSystemInformation(mask As UInt32) As UInt32
            Return GetField(systemInformation, mask)
        End Function
        Public Sub SetSystemInformation(mask As UInt32, value As UInt32)
            systemInformation = SetField(systemInformation, mask, value)
        End Sub
        Public Function GetCalibrationConfig(mask As UInt32) As UInt32
            Return GetField(calibrationConfig, mask)
        End Function
        Public Sub SetCalibrationConfig(mask As UInt32, value As UInt32)
            calibrationConfig = SetField(calibrationConfig, mask, value)
        End Sub

        ' The exchanges with the meter succeed while it is attached.
        Private Shared Function Exchange() As Boolean
            Return ReadProbes() IsNot Nothing
        End Function
        Public Function WriteValueToLCR(cmd As UInt32, value As Single) As Boolean
            Return Exchange()
        End Function
        Public Function WriteMeasurementSetupToLCR() As Boolean
            Return Exchange()
        End Function
        Public Function WriteSysteminformationToLCR() As Boolean
            Return Exchange()
        End Function
        Public Function SendSysteminformationToLCR() As Boolean
            Return Exchange()
        End Function
        Public Function ReadMeasurementParametersFromLCR() As Boolean
            Return Exchange()
        End Function
        Public Function UpdateLcrScreen() As Boolean
            Return Exchange()
        End Function
        Public Function PingLcr() As Integer
            Return If(Exchange(), 0, 1)
        End Function
        Public Sub CloseCom()
            attached = False
        End Sub

        Public Function ReadSysteminformationFromLCR() As Boolean
            If Not Exchange() Then Return False
            HardwareSN = 12
            SoftwareSN = 121
            Return True
        End Function

        ' Writing OPEN_START or SHORT_START starts a calibration; reading the config back ends it
        ' with PASS only when the probes are open or shorted as asked.
        Public Function WriteCalibrationConfigToLCR() As Boolean
            If Not Exchange() Then Return False
            Dim state As UInt32 = GetCalibrationConfig(CAL_CONFIG_SELFCAL)
            calibrating = (state = CALCF_OPEN_START Or state = CALCF_SHORT_START)
            Return True
        End Function

        Public Function ReadCalibrationConfigFromLCR() As Boolean
            Dim p As Part = ReadProbes()
            If p Is Nothing Then Return False
            If calibrating Then
                Dim state As UInt32 = GetCalibrationConfig(CAL_CONFIG_SELFCAL)
                If state = CALCF_OPEN_START Then
                    SetCalibrationConfig(CAL_CONFIG_SELFCAL, If(p.Kind = "OPEN", CALCF_OPEN_PASS, CALCF_OPEN_FAIL))
                Else
                    SetCalibrationConfig(CAL_CONFIG_SELFCAL, If(p.Kind = "R" AndAlso p.Value < 0.1, CALCF_SHORT_PASS, CALCF_SHORT_FAIL))
                End If
                calibrating = False
            End If
            Return True
        End Function

        ' Answers CS_CONNECTED once when the meter appears, then measures at each call.
        Public Function TimerLoop() As Integer
            Dim p As Part = ReadProbes()
            If p Is Nothing Then
                attached = False
                Return LCR_COMMANDS.CONNECTION_STATE.CS_DISCONNECTED
            End If
            If Not attached Then
                attached = True
                Return LCR_COMMANDS.CONNECTION_STATE.CS_CONNECTED
            End If
            If calibrating Then Return LCR_COMMANDS.CONNECTION_STATE.CS_DOING_CALIBRATE
            If GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = 3 Then
                Diode(p)
            Else
                Measure(p)
            End If
            Return LCR_COMMANDS.CONNECTION_STATE.CS_ON_MEASUREMENT
        End Function

        ' 2 with PrimaryValue set while a part is on the probes, 1 while they are open, 0 with no meter.
        Public Function MakeMeasurement() As Integer
            Dim p As Part = ReadProbes()
            If p Is Nothing Then Return 0
            Measure(p)
            Return If(p.Kind = "OPEN", 1, 2)
        End Function

        Public Function MakeDiodeMeasurement() As Integer
            Dim p As Part = ReadProbes()
            If p Is Nothing Then Return 0
            Diode(p)
            Return If(p.Kind = "OPEN", 1, 2)
        End Function

        ' DC resistance in Ohm, Nothing where no direct current flows.
        Private Shared Function DcResistance(p As Part) As Double?
            Select Case p.Kind
                Case "R"
                    Return p.Value
                Case "L"
                    Return Math.Max(p.Extra, 0.01)
                Case Else
                    Return Nothing
            End Select
        End Function

        Private Sub Measure(p As Part)
            Dim type As UInt32 = GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE)
            Dim freqIndex As UInt32 = GetMeasurementSetup(MSM_SETUP_TEST_FREQ)
            If freqIndex = 0 Or freqIndex > 5 Then freqIndex = 3
            Dim w As Double = 2 * Math.PI * FREQUENCIES(freqIndex)
            ' Impedance re + j im in Ohm; the open probes read as 100 MOhm.
            Dim re As Double = OVER_RANGE / 1000
            Dim im As Double = 0
            Select Case p.Kind
                Case "R"
                    re = p.Value
                Case "C"
                    re = p.Extra
                    im = -1 / (w * p.Value)
                Case "L"
                    re = p.Extra
                    im = w * p.Value
            End Select
            Dim z2 As Double = re * re + im * im
            Dim absZ As Double = Math.Sqrt(z2)
            Dim theta As Double = Math.Atan2(im, re) * 180 / Math.PI

            Dim primaryType As UInt32 = GetMeasurementSetup(MSM_SETUP_PRIMARY_TYPE)
            If primaryType = 0 Then primaryType = If(p.Kind = "C", 3UI, If(p.Kind = "L", 2UI, 1UI))
            Dim circuit As UInt32 = GetMeasurementSetup(MSM_SETUP_CIRCUIT_SETTING)
            If circuit = 0 Then circuit = If(absZ < 1000, 1UI, 2UI)
            Dim secondaryType As UInt32 = GetMeasurementSetup(MSM_SETUP_SECONDARY_SETTING)

            ' Series (Rs + jX) or parallel (G + jB) equivalent of the part.
            Dim r, x As Double
            If circuit = 1 Then
                r = re
                x = im
            Else
                r = If(re = 0, OVER_RANGE / 1000, z2 / re)
                x = If(im = 0, 0, z2 / im)
            End If
            Dim primary, secondary As Double
            Select Case primaryType
                Case 1
                    primary = r * 1000
                    secondary = theta
                Case 2
                    primary = If(x = 0, 0, x / w * 1000000000.0)
                Case 3
                    primary = If(x = 0, 0, -1 / (w * x) * 1000000000000.0)
                Case Else
                    primary = absZ * 1000
                    secondary = theta
            End Select
            If primaryType = 2 Or primaryType = 3 Then
                secondary = If(secondaryType = 0, r * 1000, If(im = 0, 0, Math.Abs(re / im)))
            End If
            If type = 1 Then
                primaryType = 1
                primary = re * 1000
                secondary = theta
            ElseIf type = 2 Or type = 6 Then
                primaryType = 1
                Dim dc As Double? = DcResistance(p)
                primary = If(dc.HasValue, dc.Value * 1000, OVER_RANGE)
                secondary = 0
            End If
            PrimaryValue = CSng(Math.Min(primary, OVER_RANGE))
            SecondaryValue = CSng(secondary)

            Dim parameter As UInt32 = SetField(0, MSM_PARAMETER_MEASUREMENT_TYPE, type)
            parameter = SetField(parameter, MSM_PARAMETER_PRIMARY_TYPE, primaryType)
            parameter = SetField(parameter, MSM_PARAMETER_CIRCUIT_SETTING, circuit)
            parameter = SetField(parameter, MSM_PARAMETER_SECONDARY_SETTING, secondaryType)
            parameter = SetField(parameter, MSM_PARAMETER_TEST_FREQ, freqIndex)
            parameter = SetField(parameter, MSM_PARAMETER_TEST_VOLTAGE, GetMeasurementSetup(MSM_SETUP_TEST_VOLTAGE))
            measurementParameter = parameter
        End Sub

        ' Drives the test current both ways: voltages in mV, currents in uA.
        Private Sub Diode(p As Part)
            Dim forwardMv, reverseMv, forwardUa, reverseUa As Double
            forwardMv = DIODE_OPEN_MV
            reverseMv = DIODE_OPEN_MV
            Dim dc As Double? = DcResistance(p)
            If p.Kind = "D" Then
                forwardMv = Math.Abs(p.Value) * 1000
                forwardUa = DIODE_CURRENT
                If p.Value < 0 Then
                    reverseMv = forwardMv
                    reverseUa = forwardUa
                    forwardMv = DIODE_OPEN_MV
                    forwardUa = 0
                End If
            ElseIf dc.HasValue Then
                forwardMv = Math.Min(dc.Value * DIODE_CURRENT / 1000, DIODE_OPEN_MV)
                forwardUa = forwardMv * 1000 / dc.Value
                reverseMv = forwardMv
                reverseUa = forwardUa
            End If
            ForwardVoltage = CSng(forwardMv)
            ForwardCurrent = CSng(forwardUa)
            ReverseVoltage = CSng(reverseMv)
            ReverseCurrent = CSng(reverseUa)
            measurementParameter = SetField(0, MSM_PARAMETER_MEASUREMENT_TYPE, 3)
        End Sub
    End Class

End Namespace
