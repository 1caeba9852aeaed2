' Sets up and resets the component test form, restores and saves the meter's display, contrast and
' sound selections, reads its revision text, and turns readings from the LCR interface into rows
' of the log table. Load and Ini both create fresh tables, add their columns through initDataView,
' bind the grid, disable the profile and component controls and pick default combo indices. Load
' also reapplies the settings kept in My.Settings, and SaveMySettings writes them back on close
' once formLoaded is set. LOG and LogFilter share the reading fields: each call clears them,
' refills them through GetLogValues, blanks some of them by measurement type and appends them as
' one row. filter compares each reading with the history in m_filter_value1 and m_filter_value2,
' which both logging paths shift on every read.
Imports System.Timers
Imports Newtonsoft.Json

Partial Public Class ComponentTestForm
    Inherits Form

    ''' <summary>
    ''' Reinitialises the form. With keepSystemSettings True, autosetSystem is skipped and the
    ''' display mode, contrast, sound, speed and timeout selections keep their current values.
    ''' </summary>
    Private Sub Ini(keepSystemSettings As Boolean)
        Try
            ' The tables must be new because initDataView adds columns, and adding a column name a
            ' table already has would throw. The grid is then rebound to the new log table.
            m_log_dataTable = New DataTable()
            m_sort_dataTable = New DataTable()
            m_mid_dataTable = New DataTable()
            Me.KeyPreview = True
            autosetLogging()

            STARTED = True

            initDataView()
            initDataViewMI()
            ComponentGridView.DataSource = m_log_dataTable

            ' The profile, component-list and per-unit input controls all start disabled here and
            ' are not enabled anywhere in this method.
            btSaveProfile.Enabled = False
            cbMIPrimary.Enabled = False
            txbMIComponent.Enabled = False
            txbMIInputR.Enabled = False
            cbMIRUnit.Enabled = False
            cbMIFreq.Enabled = False
            cbMITestVoltage.Enabled = False
            cbMITolerance.Enabled = False
            btAddComponent.Enabled = False
            btMIPrevComp.Enabled = False
            btDeleteItem.Enabled = False
            btTestAllComponents.Enabled = False

            btTestSelectedComp.Enabled = False
            btStopTest.Enabled = False
            btMIExport.Enabled = False
            btClearTestResults.Enabled = False

            txbInputR.Enabled = False
            txbInputL.Enabled = False
            txbInputC.Enabled = False
            cbRUnit.Enabled = False
            cbLUnit.Enabled = False
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = False

            ' Only a full reset reruns autosetSystem. The same flag guards the system combo
            ' defaults further down.
            If keepSystemSettings = False Then
                autosetSystem()
            End If

            Me.DoubleBuffered = True

            tlyMIConfig.Enabled = True

            tableRowIndex = 0

            isUpdateLCR = False

            btStartStopRecording.Visible = False

            btHold.Enabled = False
            btClear.Enabled = False
            btExport.Enabled = False

            ' Only Ini redraws picConfig; ComponentTestForm_Load does not call DrawScreen.
            Call DrawScreen(picConfig)
            measureTimer.Enabled = True

            readTimer.Enabled = False
            cbLoggingMode.SelectedIndex = 0
            cbDataFilter.SelectedIndex = 0
            cbMeasurementType.SelectedIndex = 0
            cbPrimary.SelectedIndex = 0
            cbSecondary.SelectedIndex = 0
            cbFreq.SelectedIndex = 0
            cbVoltage.SelectedIndex = 0
            cbPhaseAngle.SelectedIndex = 0
            cbContinuityThreshold.SelectedIndex = 0
            cbCircuit.SelectedIndex = 0
            ' The unit defaults here (R 2, L 1, C 1) differ from the 0, 0, 0 chosen in
            ' ComponentTestForm_Load, so a reset and a fresh start can show different units.
            cbTolerance.SelectedIndex = 1
            cbRUnit.SelectedIndex = 2
            cbLUnit.SelectedIndex = 1
            cbCUnit.SelectedIndex = 1
            ' With keepSystemSettings True, these five combos keep the values they had before the
            ' reset.
            If keepSystemSettings = False Then
                cbDisplayMode.SelectedIndex = 0
                cbContrast.SelectedIndex = 2
                cbSound.SelectedIndex = 1
                cbSpeed.SelectedIndex = 1
                cbTimeout.SelectedIndex = 1
            End If
            cbMIPrimary.SelectedIndex = 0
            cbMIRUnit.SelectedIndex = 0
            cbMIFreq.SelectedIndex = 0
            cbMITestVoltage.SelectedIndex = 0
            ' cbMITolerance starts at index 3 while cbTolerance starts at 1. Both indices go
            ' through GET_Tolerance in getTolerance.
            cbMITolerance.SelectedIndex = 3
            cbMIRUnit.SelectedIndex = 0
            cbMILUnit.SelectedIndex = 0
            cbMICUnit.SelectedIndex = 0
            ' Sends the sound choice to the meter, whether it was just reset to index 1 or kept
            ' from before.
            _lcrInterface.SYSInfo_SetSound(cbSound.SelectedIndex)
        Catch ex As Exception
            ' A failure stops the reset partway, so every control after the failing step keeps its
            ' earlier state. The message is shown through MyMsg.
            MyMsg(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Copies the three saved system indices into their combos and sends each one to the meter.
    ''' Contrast goes out offset by two, so a saved index of 2 is sent as 4, while display mode and
    ''' sound are sent unchanged. UpdateSystemSettingLCR runs last on both paths.
    ''' </summary>
    Private Sub LCR_Interface_Setting_Load()
        Try
            cbContrast.SelectedIndex = My.Settings.LCR_SysInfo_Contrast
            _lcrInterface.SYSInfo_SetDisplayContrast(CUInt(2 + cbContrast.SelectedIndex))
            cbSound.SelectedIndex = My.Settings.LCR_SysInfo_Sound
            _lcrInterface.SYSInfo_SetSound(CUInt(cbSound.SelectedIndex))
            cbDisplayMode.SelectedIndex = My.Settings.LCR_SysInfo_Lhand
            _lcrInterface.SYSInfo_SetDisplayMode(CUInt(cbDisplayMode.SelectedIndex))
            UpdateSystemSettingLCR()
        Catch ex As Exception
            ' A saved index outside a combo's range makes SelectedIndex throw, so all three combos
            ' drop to index 0. Only the display mode is resent here; contrast and sound are not
            ' sent to the meter on this path.
            cbContrast.SelectedIndex = 0
            cbSound.SelectedIndex = 0
            cbDisplayMode.SelectedIndex = 0
            _lcrInterface.SYSInfo_SetDisplayMode(CUInt(cbDisplayMode.SelectedIndex))
            UpdateSystemSettingLCR()
        End Try
    End Sub
    ''' <summary>
    ''' Does the same reset as Ini with keepSystemSettings False, but without DrawScreen and with
    ''' different unit defaults. It then restores the saved meter settings and sets formLoaded as
    ''' its last step.
    ''' </summary>
    Private Sub ComponentTestForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            m_log_dataTable = New DataTable()
            m_sort_dataTable = New DataTable()
            m_mid_dataTable = New DataTable()
            Me.KeyPreview = True
            autosetLogging()

            STARTED = True

            initDataView()
            initDataViewMI()
            ComponentGridView.DataSource = m_log_dataTable

            btSaveProfile.Enabled = False
            cbMIPrimary.Enabled = False
            txbMIComponent.Enabled = False
            txbMIInputR.Enabled = False
            cbMIRUnit.Enabled = False
            cbMIFreq.Enabled = False
            cbMITestVoltage.Enabled = False
            cbMITolerance.Enabled = False
            btAddComponent.Enabled = False
            btMIPrevComp.Enabled = False
            btDeleteItem.Enabled = False
            btTestAllComponents.Enabled = False

            btTestSelectedComp.Enabled = False
            btStopTest.Enabled = False
            btMIExport.Enabled = False
            btClearTestResults.Enabled = False

            txbInputR.Enabled = False
            txbInputL.Enabled = False
            txbInputC.Enabled = False
            cbRUnit.Enabled = False
            cbLUnit.Enabled = False
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = False


            autosetSystem()

            Me.DoubleBuffered = True

            tlyMIConfig.Enabled = True

            tableRowIndex = 0

            isUpdateLCR = False

            btStartStopRecording.Visible = False

            btHold.Enabled = False
            btClear.Enabled = False
            btExport.Enabled = False

            measureTimer.Enabled = True

            readTimer.Enabled = False
            cbLoggingMode.SelectedIndex = 0
            cbDataFilter.SelectedIndex = 0
            cbMeasurementType.SelectedIndex = 0
            cbPrimary.SelectedIndex = 0
            cbSecondary.SelectedIndex = 0
            cbFreq.SelectedIndex = 0
            cbVoltage.SelectedIndex = 0
            cbPhaseAngle.SelectedIndex = 0
            cbContinuityThreshold.SelectedIndex = 0
            cbCircuit.SelectedIndex = 0
            cbTolerance.SelectedIndex = 1
            ' R, L and C units start at index 0 here, unlike the 2, 1, 1 used by Ini.
            cbRUnit.SelectedIndex = 0
            cbLUnit.SelectedIndex = 0
            cbCUnit.SelectedIndex = 0
            ' Waits while timerBusy is True, then stops measureTimer, so the saved settings are
            ' sent to the meter between measurement ticks rather than during one.
            While timerBusy = True
            End While
            measureTimer.Enabled = False
            LCR_Interface_Setting_Load()
            measureTimer.Enabled = True
            cbSpeed.SelectedIndex = 1
            cbTimeout.SelectedIndex = 1

            cbMIPrimary.SelectedIndex = 0
            cbMIRUnit.SelectedIndex = 0
            cbMIFreq.SelectedIndex = 0
            cbMITestVoltage.SelectedIndex = 0
            cbMITolerance.SelectedIndex = 3
            cbMIRUnit.SelectedIndex = 0
            cbMILUnit.SelectedIndex = 0
            cbMICUnit.SelectedIndex = 0
            ' Each reference input starts at 1 rather than empty.
            txbInputR.Text = "1"
            txbInputL.Text = "1"
            txbInputC.Text = "1"

            ' Loads the saved settings a second time, now with measureTimer running again.
            LCR_Interface_Setting_Load()
            ' Reached only if every step above succeeded. SaveMySettings checks this flag, so
            ' closing after a failed load does not write the default selections over the saved
            ' ones.
            formLoaded = True
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes back the three indices that LCR_Interface_Setting_Load reads: display mode as
    ''' LCR_SysInfo_Lhand, then contrast and sound. The stored values are combo indices, not the
    ''' offset contrast sent to the meter, so the two methods must stay paired.
    ''' </summary>
    Private Sub SaveMySettings()
        If formLoaded = True Then
            My.Settings.LCR_SysInfo_Lhand = cbDisplayMode.SelectedIndex
            My.Settings.LCR_SysInfo_Contrast = cbContrast.SelectedIndex
            My.Settings.LCR_SysInfo_Sound = cbSound.SelectedIndex
            My.Settings.Save()
        End If

    End Sub
    Private Sub ComponentTestForm_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Try
            ' Saving comes first and shares the Try with the disconnect, so an error while saving
            ' skips DisconnectFromLCR.
            SaveMySettings()
            _lcrInterface.DisconnectFromLCR()
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Splits the revision text on spaces and uses fields 1 and 4. The hardware major is the first
    ''' character of field 1, and the minor is the rest of that field plus 8. The software version
    ''' is the first character of field 4, a dot, then the rest. For example, field 1 "13" and field
    ''' 4 "25" give hardware 1.11 and software 2.5, and since field 4 starts with 2, the PLUS model
    ''' label is shown.
    ''' </summary>
    Private Sub getVersion()
        Try
            Dim version As String = ""
            If _lcrInterface.SYSInfo_GetRevisionInfo(version) = True Then
                Dim parts As String() = Split(version, " ")
                Dim hardware_version As Integer = CInt(parts(1).Remove(0, 1)) + 8
                ' Only the model label depends on this check; both branches write the same version
                ' text.
                If parts(4).Remove(1) = "2" Then
                    lbHardwareV.Text = "Hardware version: " + parts(1).Remove(1) + "." + hardware_version.ToString
                    lbSoftwareV.Text = "Software version: " + parts(4).Remove(1) + "." + parts(4).Remove(0, 1)
                    lbDeviceModel.Text = "Device Model: LCR-Pro1 PLUS"
                Else
                    lbHardwareV.Text = "Hardware version: " + parts(1).Remove(1) + "." + hardware_version.ToString
                    lbSoftwareV.Text = "Software version: " + parts(4).Remove(1) + "." + parts(4).Remove(0, 1)
                    lbDeviceModel.Text = "Device Model: LCR-Pro1"
                End If
            End If

        Catch ex As Exception
            ' Text with fewer than five fields, or a non-numeric minor, throws here and leaves the
            ' labels unchanged.
            MyMsg(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Toggles holdLoggingFlag. The button caption names the action the next click will take.
    ''' </summary>
    Private Sub btHold_Click(sender As System.Object, e As EventArgs) Handles btHold.Click
        If holdLoggingFlag = False Then
            holdLoggingFlag = True
            btHold.Text = "Resume"
        Else
            holdLoggingFlag = False
            btHold.Text = "Hold"
        End If
    End Sub
    ''' <summary>
    ''' Returns False, so getDUT and getTolerance read txbDUT and cbTolerance rather than the MI
    ''' controls.
    ''' </summary>
    Private Function isMIMode() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Defines the columns of the log table bound to the grid and of the sort table. The log
    ''' table's order must match the value order of the Rows.Add calls in LogFilter and LOG. Its
    ''' Time column is a String, so Date.Now is stored as text. The sort table keeps Time as
    ''' DateTime, has no Z, ESR or DCR, and adds reference, tolerance and pass/fail columns.
    ''' </summary>
    Private Sub initDataView()
        m_log_dataTable.Columns.Add("Time", GetType(String))
        m_log_dataTable.Columns.Add("Designator", GetType(String))
        m_log_dataTable.Columns.Add("Mode", GetType(String))
        m_log_dataTable.Columns.Add("Freq", GetType(String))
        m_log_dataTable.Columns.Add("Circuit Mode", GetType(String))
        m_log_dataTable.Columns.Add("R(Ω)", GetType(Single))
        m_log_dataTable.Columns.Add("L(uH)", GetType(Single))
        m_log_dataTable.Columns.Add("C(nF)", GetType(Single))
        m_log_dataTable.Columns.Add("Z(Ω)", GetType(Single))
        m_log_dataTable.Columns.Add("Rs(Ω)", GetType(Single))
        m_log_dataTable.Columns.Add("Rp(Ω)", GetType(Single))
        m_log_dataTable.Columns.Add("D", GetType(Single))
        m_log_dataTable.Columns.Add("Q", GetType(Single))
        m_log_dataTable.Columns.Add("θ(deg)", GetType(Single))
        m_log_dataTable.Columns.Add("ESR(Ω)", GetType(Single))
        m_log_dataTable.Columns.Add("DCR(Ω)", GetType(Single))
        m_log_dataTable.Columns.Add("Vrms(V)", GetType(String))
        m_sort_dataTable.Columns.Add("Time", GetType(DateTime))
        m_sort_dataTable.Columns.Add("Designator", GetType(String))
        m_sort_dataTable.Columns.Add("Mode", GetType(String))
        m_sort_dataTable.Columns.Add("Freq", GetType(String))
        m_sort_dataTable.Columns.Add("Circuit Mode", GetType(String))
        m_sort_dataTable.Columns.Add("R(Ω)", GetType(Single))
        m_sort_dataTable.Columns.Add("L(uH)", GetType(Single))
        m_sort_dataTable.Columns.Add("C(nF)", GetType(Single))
        m_sort_dataTable.Columns.Add("Rs(Ω)", GetType(Single))
        m_sort_dataTable.Columns.Add("Rp(Ω)", GetType(Single))
        m_sort_dataTable.Columns.Add("D", GetType(Single))
        m_sort_dataTable.Columns.Add("Q", GetType(Single))
        m_sort_dataTable.Columns.Add("θ(deg)", GetType(Single))
        m_sort_dataTable.Columns.Add("Reference Value", GetType(String))
        m_sort_dataTable.Columns.Add("Tolerance", GetType(String))
        m_sort_dataTable.Columns.Add("Pass/Fail", GetType(String))
        m_sort_dataTable.Columns.Add("Vrms(V)", GetType(String))

    End Sub
    ''' <summary>
    ''' Index 0 of cbDataFilter turns filtering off. Index n keeps a value only if it lies strictly
    ''' within plus or minus n percent of both m_filter_value1 and m_filter_value2. For n = 2 with
    ''' 100 and 101 stored, the bounds are below 102 and 103.02 and above 98 and 98.98, so only
    ''' values between 98.98 and 102 pass.
    ''' </summary>
    Private Function filter(ByRef value As Single) As Boolean
        If cbDataFilter.SelectedIndex = 0 Then
            Return True
        Else
            ' If either history value is missing, the reading is rejected.
            If IsNothing(m_filter_value1) Or IsNothing(m_filter_value2) Then
                Return False
            Else
                ' Callers have already moved the current reading into m_filter_value2, so the
                ' value is tested against itself and the previous reading. A reading of zero or
                ' below fails the test against itself and cannot pass while filtering is on.
                If value < m_filter_value1 * (1 + (cbDataFilter.SelectedIndex * 0.01)) And value < m_filter_value2 * (1 + (cbDataFilter.SelectedIndex * 0.01)) And value > m_filter_value1 * (1 - (cbDataFilter.SelectedIndex * 0.01)) And value > m_filter_value2 * (1 - (cbDataFilter.SelectedIndex * 0.01)) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function
    Private Function getDUT() As String
        If isMIMode() = False Then
            Return txbDUT.Text
        Else
            Return txbMIComponent.Text
        End If
    End Function
    ''' <summary>
    ''' Measurement type index 0 logs the primary parameter name as the mode; any other type logs
    ''' its own name.
    ''' </summary>
    Private Function getMode() As String
        If cbMeasurementType.SelectedIndex <> 0 Then
            Return cbMeasurementType.Text
        Else
            Return cbPrimary.Text
        End If
    End Function
    Private Function getTolerance() As Single
        If isMIMode() = False Then
            Return GET_Tolerance(cbTolerance.SelectedIndex)
        Else
            Return GET_Tolerance(cbMITolerance.SelectedIndex)
        End If
    End Function

    Private Function getConTh() As Single
        Return GET_CON_TH(cbContinuityThreshold.SelectedIndex)
    End Function
    Private Function getConfig() As String
        Return "DUT: [" + getDUT() + "],"
    End Function

    Private Sub showResult(result As String)

    End Sub
    ''' <summary>
    ''' Builds a one-line dump of the reading fields. A field without a value adds nothing after its
    ''' label, since concatenating Nothing adds an empty string. The filter history, m_value and
    ''' m_unit are converted without a HasValue check.
    ''' </summary>
    Private Function logMemberVariables() As String
        Return "Log innner variables:" +
                "[ " +
                        "m_r:" + If(_resistance.HasValue, CType(_resistance, String), Nothing) + "," +
                        "m_l:" + If(_inductance.HasValue, CType(_inductance, String), Nothing) + "," +
                        "m_c:" + If(_capacitance.HasValue, CType(_capacitance, String), Nothing) + "," +
                        "m_z:" + If(_impedance.HasValue, CType(_impedance, String), Nothing) + "," +
                        "m_rs:" + If(_seriesResistance.HasValue, CType(_seriesResistance, String), Nothing) + "," +
                        "m_rp:" + If(_parallelResistance.HasValue, CType(_parallelResistance, String), Nothing) + "," +
                        "m_theta:" + If(m_theta.HasValue, CType(m_theta, String), Nothing) + "," +
                        "m_d:" + If(_dissipation.HasValue, CType(_dissipation, String), Nothing) + "," +
                        "m_q:" + If(_qualityFactor.HasValue, CType(_qualityFactor, String), Nothing) + "," +
                        "m_esr:" + If(m_esr.HasValue, CType(m_esr, String), Nothing) + "," +
                        "m_dcr:" + If(m_dcr.HasValue, CType(m_dcr, String), Nothing) + "," +
                        "m_filter_value1:" + CType(m_filter_value1, String) + "," +
                        "m_filter_value2:" + CType(m_filter_value2, String) + "," +
                        "m_value:" + CType(m_value, String) + "," +
                        "m_unit:" + m_unit +
                        "]"

    End Function
    ''' <summary>
    ''' Reads one measurement into the shared fields and appends it to the log table, returning True
    ''' when a row was added. It returns False on a failed read, a filtered-out reading, a failed
    ''' parameter read or any exception. At the row cap it calls startLog and returns -1, which
    ''' converts to True.
    ''' </summary>
    Private Function LogFilter() As Boolean
        Dim res As Boolean
        Try
            Dim rowsCount As Integer = m_log_dataTable.Rows.Count
            ' Logging mode 0 caps the table at &HFFFE (65534) rows, and mode 1 caps it at the
            ' count in nudLoggingCount. Other modes have no cap here.
            If cbLoggingMode.SelectedIndex = 0 And rowsCount >= &HFFFE Then
                startLog()
                Return -1
            ElseIf cbLoggingMode.SelectedIndex = 1 And rowsCount >= nudLoggingCount.Value Then
                startLog()
                Return -1
            End If
            'clear previous data
            _circuitMode = Nothing
            ' Every field is reset before the read, so any field that GetLogValues leaves unfilled
            ' stays Nothing instead of carrying the last reading into the new row.
            m_freq = Nothing
            _resistance = Nothing
            _inductance = Nothing
            _capacitance = Nothing
            _impedance = Nothing
            _seriesResistance = Nothing
            _parallelResistance = Nothing
            _dissipation = Nothing
            _qualityFactor = Nothing
            m_theta = Nothing
            m_esr = Nothing
            m_dcr = Nothing
            m_value = 0.0
            m_unit = Nothing
            ' The measurement type index selects what is read, and the results come back through
            ' the fields passed as arguments.
            res = _lcrInterface.GetLogValues(cbMeasurementType.SelectedIndex, m_freq, _circuitMode, _resistance, _inductance, _capacitance, _impedance, _seriesResistance, _parallelResistance, _dissipation, _qualityFactor, m_theta, m_esr, m_dcr, m_value, m_unit)
            If res = False Then
                showResult("")
                ' The filter history moves on even after a failed read, so whatever m_value holds
                ' after the reset and the call becomes the newest entry.
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                Return False
            Else
                showResult(m_value & " " & m_unit)
                ' Shifting before calling filter means filter sees the previous reading in
                ' m_filter_value1 and this reading in m_filter_value2.
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                If filter(m_value) = True Then
                    ' A DCR measurement blanks every value except DCR before the row is
                    ' written.
                    If _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = MSMS_MEASUREMENT_TYPE_DCR Then
                        _circuitMode = Nothing
                        m_freq = Nothing
                        _resistance = Nothing
                        _inductance = Nothing
                        _capacitance = Nothing
                        _impedance = Nothing
                        _seriesResistance = Nothing
                        _parallelResistance = Nothing
                        _dissipation = Nothing
                        _qualityFactor = Nothing
                        m_theta = Nothing
                        m_esr = Nothing
                    End If
                    ' In LCR mode, the row is thinned by the primary type read from the meter, and
                    ' a failed parameter read drops the row. Type 1 keeps R, L, C, Z, θ, frequency
                    ' and DCR. Type 2 drops D and θ, and type 3 drops θ and Q. Type 4 keeps Z, Q,
                    ' θ, ESR, frequency and DCR.
                    If _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = MSMS_MEASUREMENT_TYPE_LCR Then
                        If _lcrInterface.ReadMeasurementParam = False Then
                            Return False
                        End If
                        If _lcrInterface.Parameters_PrimaryType() = 1 Then
                            _circuitMode = Nothing
                            _seriesResistance = Nothing
                            _parallelResistance = Nothing
                            _dissipation = Nothing
                            _qualityFactor = Nothing
                            m_esr = Nothing
                        ElseIf _lcrInterface.Parameters_PrimaryType() = 2 Then
                            _dissipation = Nothing
                            m_theta = Nothing
                        ElseIf _lcrInterface.Parameters_PrimaryType() = 3 Then
                            m_theta = Nothing
                            _qualityFactor = Nothing
                        ElseIf _lcrInterface.Parameters_PrimaryType() = 4 Then
                            _circuitMode = Nothing
                            _parallelResistance = Nothing
                            _seriesResistance = Nothing
                            _dissipation = Nothing
                            _resistance = Nothing
                            _inductance = Nothing
                            _capacitance = Nothing
                        End If
                    End If
                    ' ESR mode drops circuit mode, Rs, Rp, D and Q, but keeps R, L, C, Z, θ, ESR
                    ' and DCR.
                    If _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = MSMS_MEASUREMENT_TYPE_ESR Then
                        _circuitMode = Nothing
                        _seriesResistance = Nothing
                        _parallelResistance = Nothing
                        _dissipation = Nothing
                        _qualityFactor = Nothing
                    End If
                    Dim set_v_string As String = ""
                    ' Maps the meter's voltage setting 0, 1 or 2 to its label; any other value
                    ' leaves the Vrms cell as an empty string.
                    Dim set_v As Integer = _lcrInterface.ReadSetupTestVoltage()
                    Select Case set_v
                        Case 0
                            set_v_string = "1.0 Vrms"
                        Case 1
                            set_v_string = "0.5 Vrms"
                        Case 2
                            set_v_string = "0.2 Vrms"
                    End Select
                    ' The values follow initDataView's log column order one for one, 17 in all.
                    ' Fields set to Nothing leave their cells empty.
                    m_log_dataTable.Rows.Add(Date.Now, getDUT(), getMode(), m_freq,
                                             _circuitMode, _resistance, _inductance, _capacitance, _impedance, _seriesResistance, _parallelResistance, _dissipation, _qualityFactor, m_theta, m_esr, m_dcr, set_v_string)

                    Return True
                Else
                    ' A reading outside the filter band is not logged.
                    Return False
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one from the meter calls, is swallowed and reported as no
            ' row added.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Does the same read, blanking and append as LogFilter, but returns nothing, reports
    ''' exceptions through MyMsg, and appends only in logging modes 0 and 1.
    ''' </summary>
    Private Sub LOG()
        Try
            Dim rowsCount As Integer = m_log_dataTable.Rows.Count
            If cbLoggingMode.SelectedIndex = 0 And rowsCount >= &HFFFE Then
                startLog()
                Return
            ElseIf cbLoggingMode.SelectedIndex = 1 And rowsCount >= nudLoggingCount.Value Then
                startLog()
                Return
            End If
            'clear previous data
            _circuitMode = Nothing
            m_freq = Nothing
            _resistance = Nothing
            _inductance = Nothing
            _capacitance = Nothing
            _impedance = Nothing
            _seriesResistance = Nothing
            _parallelResistance = Nothing
            _dissipation = Nothing
            _qualityFactor = Nothing
            m_theta = Nothing
            m_esr = Nothing
            m_dcr = Nothing
            m_value = 0.0
            m_unit = Nothing
            If _lcrInterface.GetLogValues(cbMeasurementType.SelectedIndex, m_freq, _circuitMode, _resistance, _inductance, _capacitance, _impedance, _seriesResistance, _parallelResistance, _dissipation, _qualityFactor, m_theta, m_esr, m_dcr, m_value, m_unit) = False Then
                showResult("")
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                Return
            Else
                showResult(m_value & " " & m_unit)
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                ' Modes above 1 still read the meter and shift the filter history, but no row is
                ' added here.
                If cbLoggingMode.SelectedIndex <= 1 Then
                    If filter(m_value) = True Then

                        ' These are the same blanking rules as in LogFilter. Changing which
                        ' columns a type fills means changing both methods.
                        If _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = MSMS_MEASUREMENT_TYPE_DCR Then
                            _circuitMode = Nothing
                            m_freq = Nothing
                            _resistance = Nothing
                            _inductance = Nothing
                            _capacitance = Nothing
                            _impedance = Nothing
                            _seriesResistance = Nothing
                            _parallelResistance = Nothing
                            _dissipation = Nothing
                            _qualityFactor = Nothing
                            m_theta = Nothing
                            m_esr = Nothing
                        End If
                        If _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = MSMS_MEASUREMENT_TYPE_LCR Then
                            ' A failed parameter read ends the call without adding a row.
                            If _lcrInterface.ReadMeasurementParam = False Then
                                Return
                            End If
                            If _lcrInterface.Parameters_PrimaryType() = 1 Then
                                _circuitMode = Nothing
                                _seriesResistance = Nothing
                                _parallelResistance = Nothing
                                _dissipation = Nothing
                                _qualityFactor = Nothing
                                m_esr = Nothing
                            ElseIf _lcrInterface.Parameters_PrimaryType() = 2 Then
                                _dissipation = Nothing
                                m_theta = Nothing
                            ElseIf _lcrInterface.Parameters_PrimaryType() = 3 Then
                                m_theta = Nothing
                                _qualityFactor = Nothing
                            ElseIf _lcrInterface.Parameters_PrimaryType() = 4 Then
                                _circuitMode = Nothing
                                _parallelResistance = Nothing
                                _seriesResistance = Nothing
                                _dissipation = Nothing
                                _resistance = Nothing
                                _inductance = Nothing
                                _capacitance = Nothing
                            End If
                        End If
                        If _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = MSMS_MEASUREMENT_TYPE_ESR Then
                            _circuitMode = Nothing
                            _seriesResistance = Nothing
                            _parallelResistance = Nothing
                            _dissipation = Nothing
                            _qualityFactor = Nothing
                        End If
                        Dim set_v_string As String = ""
                        Dim set_v As Integer = _lcrInterface.ReadSetupTestVoltage()
                        Select Case set_v
                            Case 0
                                set_v_string = "1.0 Vrms"
                            Case 1
                                set_v_string = "0.5 Vrms"
                            Case 2
                                set_v_string = "0.2 Vrms"
                        End Select
                        m_log_dataTable.Rows.Add(Date.Now, getDUT(), getMode(), m_freq,
                                             _circuitMode, _resistance, _inductance, _capacitance, _impedance, _seriesResistance, _parallelResistance, _dissipation, _qualityFactor, m_theta, m_esr, m_dcr, set_v_string)
                    End If
                End If
            End If
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
    End Sub

    Private Function miReady()
        Return True

    End Function

    ''' <summary>
    ''' Stops readTimer around the miReady call, whose result is not used, then turns it on whether
    ''' or not it was running before.
    ''' </summary>
    Private Sub switch()

        readTimer.Enabled = False

        miReady()
        readTimer.Enabled = True

    End Sub
End Class
