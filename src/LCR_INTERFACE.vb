' Wraps one LCR_Com object (cil) so the GUI can read and write measurement setup, calibration and
' system information, and push changes to the meter with UpdateLcrScreen or the Write...ToLCR
' calls. Measurement results flow in three steps: CIL_TimerLoop250mS stores the status returned by
' cil.TimerLoop, then GetPrimaryAndSecondaryValue2 copies the values and parameters into the m_
' fields when that status is 7, and finally GetLogValues and GetSortValues turn that snapshot into
' scaled outputs, unit strings and PASS/FAIL verdicts. SendMessage is a separate raw path that
' uses the D2XX handle and the shared txrxBuff. It builds an 8-byte framed command, writes it,
' reads 16 bytes back and checks an XOR key, while the SetArgument/GetArgument helpers fill or
' read payload bytes 2 to 5. Successful and failed exchanges are counted for GetNumCom and
' GetNumErr.
Imports LCR_CIL
Imports LCR_PC_IF.D2XX_Unit_NET
Imports System.IO.Ports
Imports System.Threading.Thread

Public Class LCR_INTERFACE
    Private cil As LCR_Com  'CIL Objekt
    Public SoftwareRev As Integer = 0
    '***********************************************************************************************
    'INTERFACE ON PC FOR LCR TESTER COMMUNCATION
    'FT_DEVICE_INFO_LIST
    Public isOpen As Boolean = False
    Public isConnected As Boolean = False
    Public readLcrSystem As Boolean = False
    'flags detect of LCR device
    Private cmdIn As Byte

    Private primaryValue As Single
    Private secondaryValue As Single
    Private primaryValue_pr As Single
    Private secondaryValue_pr As Single

    ''' <summary>
    ''' Shared frame buffer of 65 bytes. SendMessage uses byte 0 as the length (8), byte 1 as the
    ''' command, bytes 2 to 5 as the argument, byte 6 as the complemented key and byte 7 as the key.
    ''' A read fills up to 16 bytes before the reply is shifted down to bytes 0 to 7.
    ''' </summary>
    Public txrxBuff(64) As Byte

    Private buffer() As Byte
    Private i As Integer
    Private DeviceCount As Integer
    Private DeviceIndex As Integer
    Private TempDevString As String

    'Inhalt zum lesen oder schreiben
    Private BytesWritten As Integer
    Private TempStringData As String
    Private BytesRead As Integer

    ''' <summary>
    ''' Set to 2 each time GetPrimaryAndSecondaryValue2 runs, then to 1 on the idle status or 0 once
    ''' a snapshot is taken; SetMeasurementStatus can also overwrite it.
    ''' </summary>
    Private measurementStatus As Byte = 1

    'USB interface schreibstatus

    '**********************************************************************************************
    'INTERFACE COMMANDS
    Public Const GET_MSM_SETUP As Byte = 1
    Const SET_MSM_SETUP As Byte = 2
    Const GET_MSM_PARAM As Byte = 3
    Const GET_PRI_VALUE As Byte = 4
    Const GET_SEC_VALUE As Byte = 5
    Const GET_SORT_R As Byte = 6
    Const SET_SORT_R As Byte = 7
    Const GET_SORT_L As Byte = 8
    Const SET_SORT_L As Byte = 9
    Const GET_SORT_C As Byte = 10
    Const SET_SORT_C As Byte = 11
    Const GET_SYS_INFO As Byte = 12
    Const SET_SYS_INFO As Byte = 13
    Const GET_DEV_SN As Byte = 14
    Const GET_CALI As Byte = 15
    Const SET_CALI As Byte = 16
    Const GET_MIN As Byte = 18
    Const GET_MAX As Byte = 17
    Const GET_AVR As Byte = 19

    Const LCR_ACK As Byte = &H20
    Const LCR_ERR As Byte = &H21

    '---------------------------------------------------------------------------------------

    Private calibration_config_flags As UInt32
    Private calibration_config_flags_pr As UInt32

    ''' <summary>
    ''' Indexed by the test-frequency measurement parameter, so only values 0 to 5 map to a label;
    ''' any other index throws when looked up.
    ''' </summary>
    Private TEST_FREQU() As String =
        {"1kHz", "100Hz", "120Hz", "1kHz", "10kHz", "100kHz"}

    ''' <summary>
    ''' These m_ fields are a snapshot filled only by the done case of GetPrimaryAndSecondaryValue2,
    ''' and both GetLogValues and GetSortValues read from them.
    ''' </summary>
    Private m_primary_value As Single = 0.0
    Private m_secondary_value As Single = 0.0
    Private m_primary_type As Integer = 0
    Private m_secondary_type As Integer = 0
    Private m_primary_test_freq As Integer = 0
    Private m_test_volt_mV As Integer = 0
    Private m_circuit_mode As Integer = 0
    ''' <summary>
    ''' Stays False until the first done snapshot; GetLogValues and GetSortValues return False while
    ''' it is False, and the idle status clears it again.
    ''' </summary>
    Private m_measure_flag As Boolean = False
    Private m_forward_voltage As Single = 0.0
    Private m_forward_current As Single = 0.0
    Private m_reverse_voltage As Single = 0.0
    Private m_reverse_current As Single = 0.0

    ''' <summary>
    ''' Holds the last status from cil.TimerLoop, or the value given to SetMeasurementStatus;
    ''' GetPrimaryAndSecondaryValue2 branches on it.
    ''' </summary>
    Private CIL_measurement_status = 0


    Private err_flags As UInt32
    Const ERF_MSG_FAIL As UInt32 = &H1

    ''' <summary>
    ''' Flipped between 0 and 1 on every GUI_SyncWith_LCR call.
    ''' </summary>
    Private bc As Integer = 0
    ''' <summary>
    ''' Incremented once per SendMessage exchange that passes the key check; num_of_err counts every
    ''' failed step, including exceptions.
    ''' </summary>
    Private num_of_com As Integer = 0
    Private num_of_err As Integer = 0


    ''' <summary>
    ''' Creates the single LCR_Com instance that every forwarding member of this class goes through.
    ''' </summary>
    Public Sub New()
        '*****************
        cil = New LCR_Com
        '*****************
    End Sub

    Public Function ForwardVoltage() As Single
        Return cil.ForwardVoltage
    End Function
    Public Function ForwardCurrent() As Single
        Return cil.ForwardCurrent
    End Function
    Public Function ReverseVoltage() As Single
        Return cil.ReverseVoltage
    End Function
    Public Function ReverseCurrent() As Single
        Return cil.ReverseCurrent
    End Function

    Public Function GetMeasurementStatus()
        Return measurementStatus
    End Function
    ''' <summary>
    ''' Sets both the reported status and the status that GetPrimaryAndSecondaryValue2 branches on,
    ''' so a caller can force the idle or done path without a timer tick.
    ''' </summary>
    Public Function SetMeasurementStatus(ms As Byte)
        measurementStatus = ms
        CIL_measurement_status = ms
    End Function
    ''' <summary>
    ''' Call this after CIL_TimerLoop250mS has stored a fresh status. It returns False while the CIL
    ''' is configuring or measuring (statuses 4 and 5). For the idle or done status it resets or
    ''' fills the snapshot and returns True; for any other status it returns True with
    ''' measurementStatus left at 2.
    ''' </summary>
    Public Function GetPrimaryAndSecondaryValue2() As Boolean
        Dim ret As Boolean

        ret = True
        measurementStatus = 2
        ' Exit Function in the first two cases returns the function's own implicit result (False),
        ' not ret. The two results match only because ret was also set to False.
        Select Case (CIL_measurement_status)

            Case 4  'LCR_CIL_MSM_ST_CONFIG
                ret = False
                Exit Function

            Case 5  'LCR_CIL_MSM_ST_MEASURE
                ret = False
                Exit Function

            ' Idle wipes the snapshot and clears m_measure_flag, so later
            ' GetLogValues/GetSortValues calls return False until the next done status.
            Case 6  'LCR_CIL_MSM_ST_IDLE
                m_primary_value = 0.0
                m_secondary_value = 0.0
                m_primary_type = 0
                m_secondary_type = 0
                m_primary_test_freq = 0
                m_circuit_mode = 0
                m_measure_flag = False
                measurementStatus = 1

            ' Done copies the primary and secondary values, their types, the frequency index, the
            ' circuit mode and the four diode readings from cil in one pass, so they all belong to
            ' the same measurement.
            Case 7  ' LCR_CIL_MSM_ST_DONE
                ' CMD_GET_MSM_PARAM called!!!!

                ' get last status and last parameter after successfull put of command 
                ' CMD_GET_MSM_PRI_VAL and CMD_GET_MSM_PARAM from the CIL
                m_primary_value = cil.PrimaryValue
                m_primary_type = cil.GetMeasurementParameter(MSM_PARAMETER_PRIMARY_TYPE)
                m_primary_test_freq = cil.GetMeasurementParameter(MSM_PARAMETER_TEST_FREQ)
                m_secondary_value = cil.SecondaryValue
                m_secondary_type = cil.GetMeasurementParameter(MSM_PARAMETER_SECONDARY_SETTING)
                m_circuit_mode = cil.GetMeasurementParameter(MSM_PARAMETER_CIRCUIT_SETTING)
                m_forward_voltage = cil.ForwardVoltage
                m_forward_current = cil.ForwardCurrent
                m_reverse_voltage = cil.ReverseVoltage
                m_reverse_current = cil.ReverseCurrent
                measurementStatus = 0

                ' Setting this flag last means readers only see the snapshot as valid once every
                ' field above has been copied.
                m_measure_flag = True

        End Select

        Return ret

    End Function
    'wird genutzt um die Schaltung wieder auszulesen und das insturment wieder in die ausgangs position zu bringen
    Public Function GetLogValues(ByRef measurementType As Integer, ByRef freq As String, ByRef cm As String, ByRef r As Nullable(Of Single), ByRef l As Nullable(Of Single), ByRef c As Nullable(Of Single), ByRef z As Nullable(Of Single), ByRef rs As Nullable(Of Single), ByRef rp As Nullable(Of Single), ByRef d As Nullable(Of Single), ByRef q As Nullable(Of Single), ByRef theta As Nullable(Of Single), ByRef esr As Nullable(Of Single), ByRef dcr As Nullable(Of Single), ByRef value As Single, ByRef unit As String) As Boolean
        ' Outputs the caller does not get assigned keep whatever value the caller passed in, so
        ' callers should clear the nullable arguments before each call.
        If (m_measure_flag = False) Then
            Return False
        End If
        ' The branches are checked in order. measurementType 1 (ESR) or 2 (DCR) overrides the
        ' primary type. Otherwise primary types 1, 2 and 3 give R, L and C, and any other type
        ' falls through to Z.
        If (measurementType = 1) Then
            ' The nullable outputs are the raw value divided by 1000, while value keeps the raw
            ' reading. For example, a raw 4700 with primary type 3 gives c = 4.7, value = 4700 and
            ' unit "pF".
            esr = m_primary_value / 1000.0
            value = m_primary_value
            unit = "mOhm"
        ElseIf (measurementType = 2) Then
            dcr = m_primary_value / 1000.0
            value = m_primary_value
            unit = "mOhm"
        ElseIf (m_primary_type = 1) Then
            r = m_primary_value / 1000.0
            value = m_primary_value
            unit = "mOhm"
        ElseIf (m_primary_type = 2) Then
            l = m_primary_value / 1000.0
            value = m_primary_value
            unit = "nH"
        ElseIf (m_primary_type = 3) Then
            c = m_primary_value / 1000.0
            value = m_primary_value
            unit = "pF"
        Else
            z = m_primary_value / 1000.0
            value = m_primary_value
            unit = "mOhm"
        End If
        ' theta receives the raw secondary value on every call, even when the secondary value is
        ' also reported as rs, rp, q or d.
        theta = m_secondary_value
        ' Secondary type 0 means the secondary value is a resistance. It goes to rs when circuit
        ' mode is 1 (SERIES), otherwise to rp (PARALLEL), and in both cases it is scaled by
        ' 1/1000.
        If (m_secondary_type = 0) Then
            If (m_circuit_mode = 1) Then
                rs = m_secondary_value / 1000.0
                cm = "SERIES"
            Else
                rp = m_secondary_value / 1000.0
                cm = "PARALLEL"
            End If
        ElseIf (m_primary_type = 1) Then

        ElseIf (m_primary_type = 2) Then
            ' q is the reciprocal of the secondary value, so a secondary value of 0.02 gives q =
            ' 50; a zero secondary value leaves q unassigned.
            If (m_secondary_value <> 0.0) Then
                q = 1.0 / m_secondary_value
            End If
            If (m_circuit_mode = 1) Then
                cm = "SERIES"
            Else
                cm = "PARALLEL"
            End If

        ElseIf (m_primary_type = 3) Then
            d = m_secondary_value
            If (m_circuit_mode = 1) Then
                cm = "SERIES"
            Else
                cm = "PARALLEL"
            End If
        End If
        ' The label lookup has no range check and no Try block, so an out-of-range frequency index
        ' raises an exception to the caller.
        freq = TEST_FREQU(m_primary_test_freq)
        Return True

    End Function

    'Wird für die sortierung venwendet
    Public Function GetSortValues(ByRef measurementType As Integer, ByRef ref_value As Single, ByRef ref_unit As String, ByRef tol As Single, ByRef con_th As Single, ByRef freq As String, ByRef cm As String, ByRef r As Nullable(Of Single), ByRef l As Nullable(Of Single), ByRef c As Nullable(Of Single), ByRef rs As Nullable(Of Single), ByRef rp As Nullable(Of Single), ByRef d As Nullable(Of Single), ByRef q As Nullable(Of Single), ByRef theta As Nullable(Of Single), ByRef value As Single, ByRef unit As String, ByRef passed As String) As Boolean
        ' Unlike GetLogValues, this method rejects ESR/DCR measurement types and any primary type
        ' other than 1 to 3. Any exception, such as a bad frequency index, is caught and turned
        ' into False.
        Try

            If (m_measure_flag = False) Then
                Return False
            End If
            ' These early returns happen before any output is written, so the caller's arguments
            ' stay untouched for ESR and DCR.
            If (measurementType = 1) Then
                Return False
            ElseIf (measurementType = 2) Then
                Return False
            ElseIf (m_primary_type = 1) Then
                r = m_primary_value / 1000.0
                value = m_primary_value
                unit = "mOhm"
            ElseIf (m_primary_type = 2) Then
                l = m_primary_value / 1000.0
                value = m_primary_value
                unit = "nH"
            ElseIf (m_primary_type = 3) Then
                c = m_primary_value / 1000.0
                value = m_primary_value
                unit = "pF"
            Else
                Return False
            End If
            ' The secondary handling follows GetLogValues, except that theta is only set for
            ' primary type 1 or an unknown type, rather than always.
            If (m_secondary_type = 0) Then
                If (m_circuit_mode = 1) Then
                    rs = m_secondary_value / 1000.0
                    cm = "SERIES"
                Else
                    rp = m_secondary_value / 1000.0
                    cm = "PARALLEL"
                End If
            ElseIf (m_primary_type = 1) Then
                theta = m_secondary_value
            ElseIf (m_primary_type = 2) Then
                ' As in GetLogValues, q is the reciprocal of the secondary value; zero leaves it
                ' unassigned.
                If (m_secondary_value <> 0.0) Then
                    q = 1.0 / m_secondary_value
                End If
                If (m_circuit_mode = 1) Then
                    cm = "SERIES"
                Else
                    cm = "PARALLEL"
                End If

            ElseIf (m_primary_type = 3) Then
                d = m_secondary_value
                If (m_circuit_mode = 1) Then
                    cm = "SERIES"
                Else
                    cm = "PARALLEL"
                End If
            Else
                theta = m_secondary_value
            End If
            freq = TEST_FREQU(m_primary_test_freq)
            ' Type 4 is a tolerance check on the raw value, so ref_value must use the same units
            ' as value. For example, ref_value 1000 and tol 0.05 give an exclusive window from 950
            ' to 1050: 1040 passes, while 1050 and 950 fail.
            If (measurementType = 4) Then
                If ((value < (ref_value * (1.0F + tol))) And (value > (ref_value * (1.0F - tol)))) Then
                    passed = "PASS"
                Else
                    passed = "FAIL"
                End If
            ElseIf (measurementType = 6) Then
                ' Type 6 is a continuity check: it passes only when the raw value is strictly
                ' below con_th.
                If (value < con_th) Then
                    passed = "PASS"
                Else
                    passed = "FAIL"
                End If
            Else
                ' Any other measurement type returns False even though the outputs above have
                ' already been assigned.
                Return False
            End If
            Return True
        Catch e As Exception
            Return False
        End Try

    End Function

    '************************************************************************************************************
    'inteface to LCR_CIL object

    Public Sub SetMeasurementSetup(ByVal parameter As UInt32, ByVal value As UInt32)
        cil.SetMeasurementSetup(parameter, value)
    End Sub

    Public Function GetMeasurementSetup(ByVal parameter As UInt32) As UInt32
        Return cil.GetMeasurementSetup(parameter)
    End Function

    Public Sub SetCalConfig(ByVal parameter As UInt32, ByVal value As UInt32)
        cil.SetCalibrationConfig(parameter, value)
    End Sub

    Public Function GetCalConfig(ByVal parameter As UInt32) As UInt32
        Return cil.GetCalibrationConfig(parameter)
    End Function

    ''' <summary>
    ''' Forwards the command code and value to cil.WriteValueToLCR and returns its success flag.
    ''' </summary>
    Private Function SetValue(ByVal cmd As UInt32, ByVal val As Single, retr As Byte) As Boolean

        Return cil.WriteValueToLCR(cmd, val)

    End Function


    '******************************************************************************************
    'INTERFACE METHODS FOR LCR_GUI

    Public Function GUI_UpdateCal() As Boolean

        ' Pushes the calibration configuration held in cil to the meter; LCR_UpdateCal below reads
        ' it back the other way.
        Return cil.WriteCalibrationConfigToLCR()

    End Function


    '******************************************************************************************

    Public Function LCR_UpdateCal() As Boolean

        Return cil.ReadCalibrationConfigFromLCR()

    End Function


    '******************************************************************************************

    Public Function GUI_SyncWith_LCR() As Boolean

        ' Returns True whether or not the system-information write succeeds, so callers such as
        ' UpdateDisplayLCR cannot detect a failed write.
        If bc = 0 Then bc = 1 Else bc = 0
        cil.WriteSysteminformationToLCR()
        Return True

    End Function
    '******************************************************************************************

    Public Function LCR_SyncWith_GUI() As Boolean

        ' Measurement parameters are read before system information, and the results of both reads
        ' are ignored.
        cil.ReadMeasurementParametersFromLCR()
        cil.ReadSysteminformationFromLCR()
        Return True
    End Function

    '******************************************************************************************

    Public Function DisconnectFromLCR() As Boolean


        ' After this, calls that reach the meter through cil depend on cil reopening its port.
        cil.CloseCom()  'Disconnect CIL
        Return True

    End Function

    '******************************************************************************************
    'LCR_ 3 Fehlerabhängigkeit zwischen GUI und CIL
    Public Function ReadMeasurementParam() As Boolean

        ' Unlike LCR_SyncWith_GUI, this returns cil's result for the parameter read.
        Return cil.ReadMeasurementParametersFromLCR()

    End Function

    Public Function Parameters_MeasurementType() As Integer
        Return cil.GetMeasurementParameter(MSM_PARAMETER_MEASUREMENT_TYPE)
    End Function

    Public Function Parameters_PrimaryType() As Integer
        Return cil.GetMeasurementParameter(MSM_PARAMETER_PRIMARY_TYPE)
    End Function

    '*********************************************************
    Public Function ReadPrimaryValue() As Single
        Return primaryValue
    End Function
    Public Function ReadSecondaryValue() As Integer
        Return secondaryValue
    End Function


    Public Function ReadSetupMeasurementType() As Integer
        Return cil.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE)
    End Function
    Public Function ReadSetupPrimaryType() As Integer
        Return cil.GetMeasurementSetup(MSM_SETUP_PRIMARY_TYPE)
    End Function
    Public Function ReadSetupCircuitType() As Integer
        Return cil.GetMeasurementSetup(MSM_SETUP_CIRCUIT_SETTING)
    End Function

    Public Function ReadParamPrimaryType() As Integer
        Return cil.GetMeasurementParameter(MSM_PARAMETER_PRIMARY_TYPE)
    End Function
    Public Function ReadParamCircuitType() As Integer
        Return cil.GetMeasurementParameter(MSM_PARAMETER_CIRCUIT_SETTING)
    End Function

    Public Function ReadSetupSecondaryType() As Integer
        Return cil.GetMeasurementSetup(MSM_SETUP_SECONDARY_SETTING)
    End Function
    Public Function ReadSetupTestFrequency() As Integer
        Return cil.GetMeasurementSetup(MSM_SETUP_TEST_FREQ)
    End Function
    Public Function ReadParamTestFrequency() As Integer
        Return cil.GetMeasurementParameter(MSM_PARAMETER_TEST_FREQ)
    End Function
    Public Function ReadSetupTestVoltage() As Integer
        Return cil.GetMeasurementSetup(MSM_SETUP_TEST_VOLTAGE)
    End Function
    Public Function ReadSetupPhaseAngle() As Integer
        Return cil.GetMeasurementSetup(MSM_SETUP_PHASE_ANGLE)
    End Function
    Public Function ReadSetupTestSpeed() As Integer
        Return cil.GetMeasurementSetup(MSM_SETUP_TEST_SPEED)
    End Function

    ''' <summary>
    ''' Like the other MSMSetup_Get and SYSInfo_Get members, this returns True in every case; the
    ''' value comes from cil's stored copy, with no read from the meter here.
    ''' </summary>
    Public Function MSMSetup_GetMeasurementType(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE)
        Return True
    End Function

    Public Function MSMSetup_GetPrimaryType(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_PRIMARY_TYPE)
        Return True
    End Function

    Public Function MSMSetup_GetCircuitType(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_CIRCUIT_SETTING)
        Return True
    End Function

    Public Function MSMSetup_GetSecondaryType(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_SECONDARY_SETTING)
        Return True
    End Function

    Public Function MSMSetup_GetTestFrequency(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_TEST_FREQ)
        Return True
    End Function

    Public Function MSMSetup_GetTestVoltage(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_TEST_VOLTAGE)
        Return True
    End Function

    Public Function MSMSetup_GetPhaseAngle(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_PHASE_ANGLE)
        Return True
    End Function

    Public Function MSMSetup_GetTestSpeed(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_TEST_SPEED)
        Return True
    End Function

    Public Function MSMSetup_GetTolerance(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_TOLERANCE)
        Return True
    End Function

    Public Function MSMSetup_GetContinuity(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_CONTINUITY)
        Return True
    End Function

    Public Function MSMSetup_GetDisplayOnOff(ByRef val As UInt32) As Boolean

        val = cil.GetMeasurementSetup(MSM_SETUP_DISPLAY)
        Return True
    End Function

    ''' <summary>
    ''' Each MSMSetup_Set member stores one setup field in cil and then calls UpdateLcrScreen, so
    ''' every single setting change is followed by its own screen update.
    ''' </summary>
    Public Function MSMSetup_SetMeasurementType(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetPrimaryType(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_PRIMARY_TYPE, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetCircuitType(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_CIRCUIT_SETTING, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetSecondaryType(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_SECONDARY_SETTING, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetTestFrequency(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_TEST_FREQ, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetTestVoltage(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_TEST_VOLTAGE, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetPhaseAngle(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_PHASE_ANGLE, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetTestSpeed(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_TEST_SPEED, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetTolerance(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_TOLERANCE, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetContinuity(ByVal arg As UInt32) As Boolean
        cil.SetMeasurementSetup(MSM_SETUP_CONTINUITY, arg)
        cil.UpdateLcrScreen()
        Return True
    End Function

    Public Function MSMSetup_SetDisplayOnOff(ByVal arg As UInt32) As Boolean

        cil.SetMeasurementSetup(MSM_SETUP_DISPLAY, arg)
        cil.UpdateLcrScreen()


        Return True
    End Function

    Public Function MSMSetup_Refr() As Boolean

        ' Switches the display on and pushes an update, then switches it off and pushes again, so
        ' four screen updates reach the meter: two from the setters and two from UpdateDisplayLCR.
        MSMSetup_SetDisplayOnOff(1)
        UpdateDisplayLCR()
        MSMSetup_SetDisplayOnOff(0)
        UpdateDisplayLCR()
        Return True
    End Function

    Public Function MSMSetup_SetBuzzerBeep(ByVal arg As UInt32) As Boolean

        cil.SetMeasurementSetup(MSM_SETUP_BUZZER, arg)
        cil.UpdateLcrScreen()

        Return True
    End Function
    '******************************************************************************************

    Public Function SYSInfo_GetDisplayMode(ByRef val As UInt32) As Boolean

        val = cil.GetSystemInformation(SYS_INFO_DISPLAY_MODE)
        Return True

    End Function
    Public Function ReadInfoDispMode() As Integer

        Return cil.GetSystemInformation(SYS_INFO_DISPLAY_MODE)

    End Function

    Public Function SYSInfo_GetDisplayContrast(ByRef val As UInt32) As Boolean

        val = cil.GetSystemInformation(SYS_INFO_CONTRAST)
        Return True

    End Function

    Public Function SYSInfo_GetSound(ByRef val As UInt32) As Boolean

        val = cil.GetSystemInformation(SYS_INFO_SOUND)
        Return True

    End Function

    Public Function ReadInfoSound() As Integer

        Return cil.GetSystemInformation(SYS_INFO_SOUND)

    End Function

    Public Function SYSInfo_GetTimeout(ByRef val As UInt32) As Boolean

        val = cil.GetSystemInformation(SYS_INFO_TIMEOUT)
        Return True

    End Function

    ''' <summary>
    ''' Reads system information from the meter and accepts the software number only when it is
    ''' between 100 and 900 inclusive; SoftwareRev is updated only in that case.
    ''' </summary>
    Public Function SYSInfo_GetRevisionInfo(ByRef str As String) As Boolean
        ''nur einmal aufrufen
        If Not (cil.ReadSysteminformationFromLCR) Then
            Return False
        End If
        Dim temp As UInt32 = cil.SoftwareSN

        ' For example, a software number of 250 with hardware number 3 sets SoftwareRev to 250 and
        ' str to "HWR 3  SWR 250", while 99 or 901 returns False and leaves str unchanged.
        If (temp >= 100) And (temp <= 900) Then
            ' ok we have a valid value

            SoftwareRev = temp

            str = "HWR " & CStr(cil.HardwareSN) & "  SWR " & CStr(cil.SoftwareSN)
            Return True
        Else
            Return False
        End If

    End Function

    Public Function SYSInfo_GetBatteryLevel(ByRef val As UInt32) As Boolean

        val = cil.GetSystemInformation(SYS_INFO_BAT_LEVEL)
        Return True

    End Function

    Public Function ReadInfoBatteryLevel() As Integer

        Return cil.GetSystemInformation(SYS_INFO_BAT_LEVEL)

    End Function

    Public Function SYSInfo_IsBatteryCharging(ByRef val As UInt32) As Boolean

        val = cil.GetSystemInformation(SYS_INFO_BAT_CHARGING)
        Return True

    End Function

    Public Function SYSInfo_SetDisplayMode(ByVal arg As UInt32) As Boolean

        ' Display mode is the only system-information setter here that sends system information to
        ' the meter before updating the screen; the contrast, sound and timeout setters only store
        ' the value and call UpdateLcrScreen.
        cil.SetSystemInformation(SYS_INFO_DISPLAY_MODE, arg)
        cil.SendSysteminformationToLCR()
        cil.UpdateLcrScreen()
        Return True

    End Function

    Public Function SYSInfo_SetDisplayContrast(ByVal arg As UInt32) As Boolean

        cil.SetSystemInformation(SYS_INFO_CONTRAST, arg)

        cil.UpdateLcrScreen()
        Return True

    End Function

    Public Sub SYSInfo_SetSound(ByVal arg As UInt32)

        cil.SetSystemInformation(SYS_INFO_SOUND, arg)
        cil.UpdateLcrScreen()

    End Sub

    Public Function SYSInfo_SetTimeout(ByVal arg As UInt32) As Boolean

        cil.SetSystemInformation(SYS_INFO_TIMEOUT, arg)
        cil.UpdateLcrScreen()
        Return True

    End Function

    '******************************************************************************************

    Public Sub SYSInfo_Update()

        ' System information is written before the measurement setup; the state field
        ' (MSM_SETUP_STATE) goes out with WriteMeasurementSetupToLCR.
        cil.WriteSysteminformationToLCR()
        cil.SetMeasurementSetup(MSM_SETUP_STATE, 2)
        cil.WriteMeasurementSetupToLCR()

    End Sub

    '******************************************************************************************

    Public Function MakeSingleMeasurement() As Integer
        ' Returns cil.MakeMeasurement's integer result unchanged, just as CIL_Measure does further
        ' down.
        Return cil.MakeMeasurement()
    End Function

    '******************************************************************************************

    Public Function RetPrimaryValue() As Single
        Return cil.PrimaryValue
    End Function

    Public Function RetSecondaryValue() As Single
        Return cil.SecondaryValue
    End Function
    Public Function GetSortValue(ByVal arg As Integer, ByRef val As Single) As Boolean

        Return True

    End Function
    Public Function SetSortValue(ByVal arg As Integer, ByVal val As Single) As Boolean

        ' arg 0, 1 and 2 select the R, L and C sort values. Any other arg writes nothing and still
        ' returns True, and a value is written only for those three cases.
        Select Case arg

            Case 0  'R

                If (SetValue(SET_SORT_R, val, 2) = False) Then
                    Return False
                End If
                Exit Select

            Case 1  'L

                If (SetValue(SET_SORT_L, val, 2) = False) Then
                    Return False
                End If

            Case 2  'C

                If (SetValue(SET_SORT_C, val, 2) = False) Then
                    Return False
                End If

        End Select

        Return True

    End Function

    Public Function TestMessage() As Boolean

        Dim cmdFromLCR As Byte

        ' Sends SET_MSM_SETUP with whatever argument bytes are currently in txrxBuff(2..5), and
        ' reports True only when SendMessage returns 0.
        If (SendMessage(SET_MSM_SETUP, cmdFromLCR) = 0) Then
            Return True
        Else
            Return False
        End If

    End Function

    'Funktion SendMessage verändert/formatiert den Ablauf der Interface-Kommunikation zwischen PC und LCR

    Public Function SendMessage(ByVal cmdToLCR As Byte, ByRef cmdFromLCR As Byte) As Byte

        ' Return codes: 0 means success, with cmdFromLCR set. 1 means a D2XX call failed or fewer
        ' than 16 bytes came back. 2 means the reply key did not match. 3 means an exception was
        ' thrown. cmdFromLCR is changed only on success.
        Dim index As Integer
        Dim validationKey As Byte
        Dim byteCount As Integer

        validationKey = &HA5        'inital value for validation key
        SendMessage = 1             'inital value for return code
        ' Only bytes 0, 1, 6 and 7 are written here; bytes 2 to 5 keep whatever a SetArgument call
        ' or the previous reply left there, and they are still included in the key.
        txrxBuff(0) = 8             'number of byte in one message (constant value)
        txrxBuff(1) = cmdToLCR      'command code for transmission

        SendMessage = 1            'this code specifier: none or undefinied error occurs
        'compute validation code for next transmission
        For index = 0 To 5
            ' The key is the seed XORed with bytes 0 to 5 in turn, so changing any header or
            ' argument byte changes the key.
            validationKey = validationKey Xor txrxBuff(index)
        Next
        ' Byte 6 is the bitwise complement of byte 7; for example, a key of &H3C gives &HC3 in
        ' byte 6.
        txrxBuff(6) = validationKey Xor &HFF   'transpose validation code and insert in byte stream
        txrxBuff(7) = validationKey            'insert validation code in byte stream

        Try

            ' Both FTDI buffers are purged first so leftover bytes from an earlier exchange cannot
            ' shift the 16-byte read.
            FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
            If FT_Status <> FT_OK Then
                num_of_err += 1
                Exit Try
            End If

            FT_Status = FT_Write_Bytes(FT_Handle, txrxBuff(0), 8, byteCount)
            If FT_Status <> FT_OK Then
                num_of_err += 1
                Exit Try
            End If

            ' Sixteen bytes are requested for the 8 bytes sent; only bytes 8 to 15 are kept as the
            ' reply.
            FT_Status = FT_Read_Bytes(FT_Handle, txrxBuff(0), 16, byteCount)
            If FT_Status <> FT_OK Then
                num_of_err += 1
                Exit Try
            End If
            '-------------------------------------------------------
            'modify
            '-------------------------------------------------------
            If (byteCount >= 16) Then
                'verschiebt die gelesenen Daten(byteCount) um 8 Bytes nach links
                For index = 0 To 7
                    ' After this copy, bytes 0 to 7 hold the reply frame, and the key check and
                    ' GetArgument calls work on that position.
                    txrxBuff(index) = txrxBuff(index + 8)
                Next
            Else
                ' A short read is counted as an error and leaves the return code at 1.
                num_of_err += 1
                Exit Try
            End If

            'compute validation code for next received message
            validationKey = &HA5
            ' The reply key is computed the same way as the outgoing key, from the shifted bytes 0
            ' to 5.
            For index = 0 To 5
                validationKey = validationKey Xor txrxBuff(index)
            Next

            'chk for message integrity  Überprüfen die Gültigkeit der empfangenen Nachricht
            If (validationKey <> txrxBuff(7)) Then
                ' Only byte 7 is compared with the computed key; byte 6 of the reply is not
                ' checked.
                num_of_err += 1
                SendMessage = 2     'empfangenen nachricht is nicht gültig
                Exit Try
            End If
            '-------------------------------------------------------
            'set return code and message type
            cmdFromLCR = txrxBuff(1)
            ' Byte 1 of the reply is reported as the meter's command, and the exchange is counted
            ' as successful.
            num_of_com += 1
            SendMessage = 0         'abschluss des Lesevorgangs

        Catch e As Exception        'fängt fehler ab welche während des Ablaufs entstehen können

            ' Any exception from the D2XX calls counts as one error and returns 3.
            num_of_err += 1
            SendMessage = 3
        End Try
    End Function

    Public Function GetNumCom() As Integer
        Return num_of_com
    End Function
    Public Function GetNumErr() As Integer
        Return num_of_err
    End Function

    '-----------------------------------------------------------------------------------------

    'Funktionen, die aus Kompatibilitätsgründen noch nicht entfernt werden können
    Public Sub SetArgumentFloat(ByVal a As Single)
        ' Copies the four bytes of the Single, in the machine's byte order, into payload bytes 2
        ' to 5, which the next SendMessage sends and includes in its key.
        buffer = BitConverter.GetBytes(a)
        For i = 0 To 3
            txrxBuff(i + 2) = buffer(i)
        Next
    End Sub

    Public Function GetArgumentFloat() As Single
        ' Reads bytes 2 to 5 as a Single. After a successful SendMessage these are the reply's
        ' argument bytes, because the reply has been shifted down.
        Return BitConverter.ToSingle(txrxBuff, 2)
    End Function

    Public Sub SetArgumentUInt32(ByVal a As UInt32)
        buffer = BitConverter.GetBytes(a)
        For i = 0 To 3
            txrxBuff(i + 2) = buffer(i)
        Next
    End Sub

    Public Function GetArgumentUInt32() As UInt32
        Return BitConverter.ToUInt32(txrxBuff, 2)
    End Function

    Public Function UpdateDisplayLCR() As Byte
        ' Marks the setup state for an update and then writes system information. Because
        ' GUI_SyncWith_LCR returns True in every case, this returns 0 unless an exception is
        ' thrown.
        SetMeasurementSetup(MSM_SETUP_STATE, MSMS_STATE_UPDATE)
        If (GUI_SyncWith_LCR() = False) Then
            Return 1
        End If
        Return 0
    End Function

    Public Function CIL_IsDiodeMeasured() As Integer
        ' A diode measurement runs only when the setup measurement type equals the diode constant
        ' or 7; for any other type it returns 0 without measuring.
        If (GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = MSMS_MEASUREMENT_TYPE_DIODE Or GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = 7) Then
            Return cil.MakeDiodeMeasurement()
        Else
            Return 0
        End If

    End Function

    Public Function CIL_Measure() As Integer
        Return cil.MakeMeasurement()
    End Function

    Public Function CIL_TimerLoop250mS() As Integer
        ' The stored status drives the next GetPrimaryAndSecondaryValue2 call, so this must run
        ' before that call to pick up a finished measurement.
        CIL_measurement_status = cil.TimerLoop
        Return CIL_measurement_status
    End Function

    Public Function CIL_GetSwSn() As Integer
        Return cil.SoftwareSN
    End Function

    Public Function CIL_PingLCR() As Integer
        Return cil.PingLcr()
    End Function

End Class
