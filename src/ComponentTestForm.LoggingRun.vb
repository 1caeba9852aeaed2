' Runs the form's timed measurement session. readTimer drives READ, which sends each tick to LOG
' when isLog holds and to SORT otherwise. SORT reads values from _lcrInterface, shows them and
' adds accepted rows to m_sort_dataTable. startLog and stopLoggingSorting start and end a run by
' locking and unlocking the setup controls, and the btStartLogging text ("Start Logging", "Stop
' Logging", "Finish Logging") is the run state that the other handlers test. After a run, btExport
' writes a renamed copy of the active table through DataTable2CSV and bClear unlocks everything,
' while measureTimer polls the connection and the load and autoset methods copy settings between
' the device and the combo boxes.
Imports System.IO
Imports System.Threading

Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

    'Configuration

    'Data log
    'Sorting

    'log

    'Read result


    Private Sub SORT()
        ' The stop check comes before any read. In mode 0 a run ends at 65534 rows and in mode 1
        ' at nudLoggingCount rows; with a count of 50, the tick that finds 50 rows calls startLog,
        ' which stops the run because the button text is not "Start Logging", and no new reading
        ' is taken.
        Try
            Dim nums As Integer
            nums = Me.m_sort_dataTable.Rows.Count

            If (cbLoggingMode.SelectedIndex = 0 And nums >= 65534) Then
                startLog()
                Exit Sub
            ElseIf (cbLoggingMode.SelectedIndex = 1 And nums >= nudLoggingCount.Value) Then
                startLog()
                Exit Sub
            End If
            ' Every output field is reset before the call, so a value that GetSortValues does not
            ' write cannot carry over from the previous tick into the row added below.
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
            m_value = 0
            m_unit = Nothing
            m_passed = Nothing

            ' GetSortValues takes the reference value and unit, the tolerance and the continuity
            ' threshold, and fills the measurement fields by reference; its Boolean result tells
            ' whether a reading was produced.
            If _lcrInterface.GetSortValues(Me.cbMeasurementType.SelectedIndex, m_ref_value, m_ref_unit, getTolerance(), getConTh(), m_freq, _circuitMode, _resistance, _inductance, _capacitance, _seriesResistance, _parallelResistance, _dissipation, _qualityFactor, m_theta, m_value, m_unit, m_passed) Then
                Me.showResult(m_value & " " & m_unit)
                ' m_filter_value1 and m_filter_value2 hold the previous and current value as a
                ' two-step history. It shifts on failure too, with m_value still 0 from the reset,
                ' and startLog zeroes both.
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
            Else
                Me.showResult("")
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                Exit Sub
            End If
            ' Only logging modes 0 and 1 add rows on the timer; in mode 2 rows are added by hand
            ' from Form_KeyDown.
            If cbLoggingMode.SelectedIndex <= 1 Then
                If filter(m_value) Then
                    isNewSortResult = True
                    ' isUpdateSortTable is True only between startLog and stopLoggingSorting, so
                    ' readings taken outside a run are shown but not stored.
                    If isUpdateSortTable Then
                        Dim ref_value As String
                        Dim ref_tol As String

                        ref_value = ComponentValueToString(m_ref_value, 0, cbPrimary.SelectedIndex, False)
                        ' The tolerance is a fraction shown as a percent with four decimals;
                        ' getTolerance() = 0.05 gives "5.0000 % ".
                        ref_tol = String.Format("{0:n4}", 100.0 * getTolerance()) & " % "
                        ' Fields that do not apply to the selected primary quantity are set to
                        ' Nothing so their cells stay empty. Index 1 also drops the series,
                        ' parallel and circuit fields, index 2 drops theta and quality factor, and
                        ' index 3 drops theta and dissipation.
                        If cbPrimary.SelectedIndex = 1 Then
                            _seriesResistance = Nothing
                            _parallelResistance = Nothing
                            _dissipation = Nothing
                            _qualityFactor = Nothing
                            _circuitMode = Nothing

                            m_theta = Nothing
                        ElseIf cbPrimary.SelectedIndex = 2 Then
                            m_theta = Nothing
                            _qualityFactor = Nothing
                            m_theta = Nothing
                        ElseIf cbPrimary.SelectedIndex = 3 Then
                            m_theta = Nothing
                            _dissipation = Nothing
                            m_theta = Nothing
                        End If

                        ' Measurement type 6 keeps only the primary readings and stores the
                        ' continuity threshold text as the reference, with no tolerance. It also
                        ' sets the shared m_ref_value to 20, which later ticks see.
                        If (cbMeasurementType.SelectedIndex = 6) Then
                            _seriesResistance = Nothing
                            _parallelResistance = Nothing
                            _dissipation = Nothing
                            _qualityFactor = Nothing
                            _circuitMode = Nothing
                            m_freq = Nothing
                            m_ref_tol = Nothing
                            m_ref_value = 20
                            ref_tol = Nothing
                            ref_value = cbContinuityThreshold.Text
                        End If


                        Dim voltage As String = ""
                        ' Device codes 0, 1 and 2 map to voltage labels; any other code leaves the
                        ' cell as an empty string.
                        Select Case _lcrInterface.ReadSetupTestVoltage()
                            Case 0
                                voltage = "1.0 Vrms"
                            Case 1
                                voltage = "0.5 Vrms"
                            Case 2
                                voltage = "0.2 Vrms"
                        End Select
                        ' Rows.Add fills columns by position, so this argument order must match
                        ' the column order of m_sort_dataTable.
                        m_sort_dataTable.Rows.Add(Now, Me.getDUT, Me.getMode, m_freq, _circuitMode, _resistance, _inductance, _capacitance, _seriesResistance, _parallelResistance, _dissipation, _qualityFactor, m_theta, ref_value, ref_tol, m_passed, voltage)
                    End If
                End If

                ' Only modes 0 and 1 redraw the picture here; in mode 2 a tick only updates the
                ' result text and the filter history.
                DrawScreen(Me.picConfig)
            End If
        Catch ex As Exception
            ' An exception ends only this tick, and the timer stays enabled, so the next tick
            ' reads again.
            MyMsg(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Logging applies only outside MI mode and for measurement types 0 to 2; MI mode and every
    ''' other type go through sorting. btExport uses the same test to pick the table to save.
    ''' </summary>
    Private Function isLog() As Boolean
        Dim rs As Boolean
        If isMIMode() = False And cbMeasurementType.SelectedIndex < 3 Then
            rs = True
        Else : rs = False

        End If
        isLog = rs
    End Function

    ''' <summary>
    ''' Runs once per readTimer tick when not on hold, and sends the reading to the logging or the
    ''' sorting path.
    ''' </summary>
    Private Sub READ()
        Try


            If isLog() Then
                LOG()
            Else : SORT()
            End If
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try

    End Sub
    Private Function checkBeforeLogging() As Boolean
        checkBeforeLogging = True

    End Function
    ''' <summary>
    ''' Ends a run but keeps its data. The button becomes "Finish Logging" and is disabled. startLog
    ''' starts only from the text "Start Logging", so a new run needs bClear, through Clear or a
    ''' successful export, to reset that text. Hold is released first so the Hold button does not
    ''' stay in its held state.
    ''' </summary>
    Private Sub stopLoggingSorting()
        If holdLoggingFlag Then

            holdLoggingFlag = False
            btHold.Text = "Hold"
        End If
        btStartLogging.Text = "Finish Logging"
        isUpdateSortTable = False
        readTimer.Enabled = False
        Me.btExport.Enabled = True
        btClear.Enabled = True

        btStartLogging.Enabled = False
        btHold.Enabled = False

        btClear.Enabled = True
        btExport.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles the run by the button text: "Start Logging" starts and any other text stops.
    ''' Starting enables readTimer and isUpdateSortTable and locks the setup panels, the DUT and
    ''' result boxes and tab pages 1 to 3, so settings cannot change mid-run.
    ''' </summary>
    Private Sub startLog()

        If btStartLogging.Text = "Start Logging" Then
            If Not checkBeforeLogging() Then
                MsgBox("Check before logging failed.")
                Exit Sub
            End If
            btStartLogging.Text = "Stop Logging"
            isUpdateSortTable = True

            tlyLoggingSetup.Enabled = False
            tlyConfigs.Enabled = False
            tlyMIConfig.Enabled = False
            tlySystem.Enabled = False
            btExport.Enabled = False
            btClear.Enabled = False

            readTimer.Enabled = True
            txbDUT.Enabled = False
            txbResult.Enabled = False
            btHold.Enabled = True

            Me.TabControlSettings.TabPages(1).Enabled = False
            Me.TabControlSettings.TabPages(2).Enabled = False
            Me.TabControlSettings.TabPages(3).Enabled = False
        Else
            stopLoggingSorting()
        End If
        ' The filter history is zeroed on both start and stop, so the first reading of a run is
        ' not compared with a value from an earlier run.
        m_filter_value1 = 0
        m_filter_value2 = 0
    End Sub


    Private Sub btStartLogging_Click(sender As Object, e As EventArgs) Handles btStartLogging.Click
        startLog()
    End Sub

    ''' <summary>
    ''' In manual mode 2 during a run, R records the current reading. For logging, LogFilter is
    ''' retried while count counts down from 10, so it is called up to 11 times before the message.
    ''' For sorting, the last value SORT read is filtered once and then added.
    ''' </summary>
    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If Me.cbLoggingMode.SelectedIndex = 2 And btStartLogging.Text = "Stop Logging" And e.KeyCode.ToString() = "R" Then
            If isLog() Then
                Dim count As Integer = 10
                Do Until LogFilter()
                    If count = 0 Then
                        MsgBox("Data Is out Of range And cannot be recorded.")
                        Exit Sub
                    End If
                    count -= 1

                Loop
            Else
                If filter(m_value) Then

                    ' The reference cell is the number's text followed directly by m_ref_unit,
                    ' with no space, and the tolerance cell is empty.
                    m_sort_dataTable.Rows.Add(Now, Me.getDUT, Me.getMode, m_freq, _circuitMode, _resistance, _inductance, _capacitance, _seriesResistance, _parallelResistance, _dissipation, _qualityFactor, m_theta, CStr(m_ref_value) & m_ref_unit, "", m_passed)


                Else
                    MsgBox("Data Is out Of range And cannot be recorded.")


                End If
            End If
        End If
        ' N calls SWITCH only during a run, with cbMIDmode at 0 and the logging mode above 1.
        If cbMIDmode.SelectedIndex = 0 And cbLoggingMode.SelectedIndex > 1 And btStartLogging.Text = "Stop Logging" And e.KeyCode.ToString() = "N" Then
            [SWITCH]()
        End If


    End Sub

    Private Sub btAutoSetLogging_Click(sender As Object, e As EventArgs) Handles btAutoSetLogging.Click
        autosetLogging()
    End Sub

    ''' <summary>
    ''' Resets logging to continuous mode 0 with a one-second interval. readTimer.Interval is set
    ''' directly as well as through nudLoggingInterval's handler, which gives the same 1000 ms. Any
    ''' exception is discarded.
    ''' </summary>
    Private Sub autosetLogging()
        Try
            cbLoggingMode.SelectedIndex = 0
            nudLoggingInterval.Value = 1
            nudLoggingCount.Value = 1
            nudLoggingCount.Enabled = False
            cbDataFilter.SelectedIndex = 0
            cbMIDmode.SelectedIndex = 1
            readTimer.Interval = 1000
            tlyConfigs.Enabled = True
            tlyMIConfig.Enabled = False


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' STARTED stays False until loadMeasureConfigurations finishes, so selections made while
    ''' loading leave nudLoggingCount unchanged. After that, only count mode 1 enables the count
    ''' box.
    ''' </summary>
    Private Sub cbLoggingMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLoggingMode.SelectedIndexChanged
        If (STARTED) Then

            If cbLoggingMode.SelectedIndex = 1 Then
                nudLoggingCount.Enabled = True
            Else
                nudLoggingCount.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' While holdLoggingFlag is set the timer still fires, but no reading is taken.
    ''' </summary>
    Private Sub readTimer_Tick(sender As Object, e As EventArgs) Handles readTimer.Tick
        If Not holdLoggingFlag Then READ()
    End Sub

    ''' <summary>
    ''' timerBusy is True for the length of the tick. Each connection state picks an action:
    ''' connected loads the settings and version, measuring and calibrating set the display status,
    ''' and fail or any other state shows the disconnect message.
    ''' </summary>
    Private Sub measureTimer_Tick(sender As Object, e As EventArgs) Handles measureTimer.Tick
        timerBusy = True
        Dim conn As Integer
        conn = _lcrInterface.CIL_TimerLoop250mS()
        If conn = CONNECTION_STATE.CS_CONNECTED Then
            LCR_Interface_Setting_Load()
            getVersion()
        ElseIf conn = CONNECTION_STATE.CS_ON_MEASUREMENT Then
            _lcrInterface.SetMeasurementStatus(Device_Display.MEASUREMENT_STATUS.MSS_OK)
        ElseIf conn = CONNECTION_STATE.CS_DOING_CALIBRATE Then
            _lcrInterface.SetMeasurementStatus(Device_Display.MEASUREMENT_STATUS.MSS_CALIB)
        ElseIf conn = CONNECTION_STATE.CS_FAIL Then
            DisconnectMessage()
        Else
            DisconnectMessage()
        End If
        ' The value refresh, redraw and GUI sync below run after every branch, including the
        ' disconnected ones.
        _lcrInterface.GetPrimaryAndSecondaryValue2()
        DrawScreen(Me.picConfig)
        _lcrInterface.GUI_SyncWith_LCR()
        tlyMIConfig.Enabled = True
        sysAutosetConfirm = False
        timerBusy = False

    End Sub

    ''' <summary>
    ''' Converts seconds to milliseconds; a value of 2 gives 2000 ms.
    ''' </summary>
    Private Sub nudLoggingInterval_ValueChanged(sender As Object, e As EventArgs) Handles nudLoggingInterval.ValueChanged
        readTimer.Interval = nudLoggingInterval.Value * 1000
    End Sub


    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        bClear()
    End Sub

    ''' <summary>
    ''' Outside MI mode the designator is copied into the DUT box as it is typed.
    ''' </summary>
    Private Sub txbCompDesignator_TextChanged(sender As Object, e As EventArgs) Handles txbCompDesignator.TextChanged
        If Not isMIMode() Then
            txbDUT.Text = txbCompDesignator.Text
        End If
    End Sub

    Private Sub txbMIComponent_TextChanged(sender As Object, e As EventArgs) Handles txbMIComponent.TextChanged
        MISetupToDataview()
    End Sub

    ''' <summary>
    ''' Overload that uses a comma as the separator.
    ''' </summary>
    Sub DataTable2CSV(ByVal table As DataTable, ByVal filename As String)

        DataTable2CSV(table, filename, ",")

    End Sub


    ''' <summary>
    ''' The separator goes before every field except the first. StringBuilder.Append writes DBNull
    ''' as an empty string, so null cells become empty fields. A cell holding the separator, a quote
    ''' or a line break is written in quotes, its quotes doubled.
    ''' </summary>
    Sub DataTable2CSV(ByVal table As DataTable, ByVal filename As String, ByVal sepChar As String)
        Dim writer As System.IO.StreamWriter = Nothing
        Try
            ' Opening a StreamWriter on an existing path replaces that file. The Finally closes
            ' the writer even when a write throws, and the exception then passes to the caller.
            writer = New System.IO.StreamWriter(filename)
            ' first write a line with the columns name
            Dim sep As String = ""
            Dim builder As New System.Text.StringBuilder
            For Each col As DataColumn In table.Columns
                builder.Append(sep).Append(col.ColumnName)
                sep = sepChar
            Next
            writer.WriteLine(builder.ToString())

            ' then write all the rows
            For Each row As DataRow In table.Rows
                ' sep starts empty for each row, so no line begins with a separator; cells a and
                ' b"c become a,"b""c".
                sep = ""
                builder = New System.Text.StringBuilder

                For Each col As DataColumn In table.Columns
                    Dim cell As String = row(col.ColumnName).ToString()
                    If cell.Contains(sepChar) Or cell.Contains(ControlChars.Quote) Or cell.Contains(vbCr) Or cell.Contains(vbLf) Then
                        cell = ControlChars.Quote & cell.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote) & ControlChars.Quote
                    End If
                    builder.Append(sep).Append(cell)
                    sep = sepChar
                Next
                writer.WriteLine(builder.ToString())
            Next
        Finally
            If Not writer Is Nothing Then writer.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Clears both tables and undoes the locking from startLog and stopLoggingSorting. It also sets
    ''' the button text back to "Start Logging", so a new run can start. Which configuration panel
    ''' is re-enabled depends on MI mode.
    ''' </summary>
    Private Sub bClear()
        m_log_dataTable.Clear()
        m_sort_dataTable.Clear()
        tlyLoggingSetup.Enabled = True
        tlySystem.Enabled = True

        txbDUT.Enabled = True
        txbResult.Enabled = True
        btStartLogging.Enabled = True
        btStartLogging.Text = "Start Logging"
        If Not isMIMode() Then
            tlyMIConfig.Enabled = False
            tlyConfigs.Enabled = True
        Else
            tlyMIConfig.Enabled = True
            tlyConfigs.Enabled = False
        End If

        btClear.Enabled = False
        btExport.Enabled = False
        Me.TabControlSettings.TabPages(1).Enabled = True
        Me.TabControlSettings.TabPages(2).Enabled = True
        Me.TabControlSettings.TabPages(3).Enabled = True

    End Sub


    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Export is refused only when both tables are empty.
        If m_log_dataTable.Rows.Count < 1 And m_sort_dataTable.Rows.Count < 1 Then
            MsgBox("No data to export.")
            Exit Sub
        End If

        Try
            Dim fileSave As New System.Windows.Forms.SaveFileDialog
            fileSave.Title = "Save to excel files"
            fileSave.Filter = "Excel compatible files|*.csv"
            fileSave.FilterIndex = 1


            If (fileSave.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel) Then
                ' The extension is added only when ".csv" appears nowhere in the name; "run"
                ' becomes "run.csv" and "run.csv" stays as it is.
                If Not fileSave.FileName.Contains(".csv") Then
                    fileSave.FileName = fileSave.FileName & ".csv"
                End If
                If My.Computer.FileSystem.FileExists(fileSave.FileName) Then
                    My.Computer.FileSystem.DeleteFile(fileSave.FileName)
                End If
                ' The table is chosen by the current isLog result. Headers are renamed on a copy,
                ' so the live tables keep their column names. The renames go by index, so they
                ' depend on the column order.
                Dim export_dataTable As DataTable = Nothing
                If isLog() Then
                    export_dataTable = m_log_dataTable.Copy
                    export_dataTable.Columns(5).ColumnName = "R(oHm)"
                    export_dataTable.Columns(8).ColumnName = "Z(oHm)"
                    export_dataTable.Columns(9).ColumnName = "Rs(oHm)"
                    export_dataTable.Columns(10).ColumnName = "Rp(oHm)"

                    export_dataTable.Columns(13).ColumnName = "Thetta(deg.)"

                    export_dataTable.Columns(14).ColumnName = "ESR(oHm)"
                    export_dataTable.Columns(15).ColumnName = "DCR(oHm)"
                Else
                    export_dataTable = m_sort_dataTable.Copy
                    export_dataTable.Columns(5).ColumnName = "R(oHm)"
                    export_dataTable.Columns(8).ColumnName = "Rs(oHm)"
                    export_dataTable.Columns(9).ColumnName = "Rp(oHm)"
                End If
                DataTable2CSV(export_dataTable, fileSave.FileName)
            Else
                Exit Sub
            End If
            ' After a successful save the tables are cleared, so the exported data is no longer
            ' held in the form.
            MsgBox("Data has been saved")
            bClear()
        Catch ex As Exception
            MsgBox("Fail to save data")
            MyMsg(ex.Message)
            Exit Sub
        End Try
        ' Reached only after a successful save: Cancel and a failed save keep the tables.
        bClear()

    End Sub


    ''' <summary>
    ''' Syncs the device and the GUI both ways before reading. cvt_time is one counter shared by
    ''' both loops: starting at 2, the first sync can be tried up to three times with 10 ms sleeps,
    ''' and tries used there are lost to the second loop. Running out returns without loading any
    ''' value.
    ''' </summary>
    Private Sub loadSortConfigurations()
        Dim cvt_time As Integer = 2

        Do Until (_lcrInterface.LCR_SyncWith_GUI())
            Thread.Sleep(10)
            If (cvt_time = 0) Then Exit Sub
            cvt_time -= 1
        Loop


        Do Until (_lcrInterface.GUI_SyncWith_LCR())
            Thread.Sleep(10)
            If (cvt_time = 0) Then Exit Sub
            cvt_time -= 1
        Loop


        Try


            ' Each reference value is divided by 1000 until it is below 1000, and the number of
            ' divisions picks the unit index. 4700 becomes 4.7 with index 1, 2200000 becomes 2.2
            ' with index 2, and 470 stays at index 0.
            Dim scale As Integer = 0
            If _lcrInterface.GetSortValue(0, m_ref_value) Then
                While (m_ref_value >= 1000.0)

                    m_ref_value = m_ref_value / 1000.0
                    scale = scale + 1

                End While
                cbRUnit.SelectedIndex = scale

                Me.txbInputR.Text = Convert.ToString(m_ref_value)
            End If

            scale = 0
            ' m_ref_value is scratch space for all three reads, so afterwards it holds the scaled
            ' number from the last read that succeeded.
            If _lcrInterface.GetSortValue(1, m_ref_value) Then
                While (m_ref_value >= 1000.0)

                    m_ref_value = m_ref_value / 1000.0
                    scale = scale + 1
                End While
                cbLUnit.SelectedIndex = scale
                Me.txbInputL.Text = Convert.ToString(m_ref_value)
            End If


            scale = 0

            If _lcrInterface.GetSortValue(2, m_ref_value) Then
                While (m_ref_value >= 1000.0)
                    m_ref_value = m_ref_value / 1000.0
                    scale = scale + 1
                End While
                cbCUnit.SelectedIndex = scale
                Me.txbInputC.Text = Convert.ToString(m_ref_value)
            End If

            Dim uiValueRead As UInt32

            ' The color shows where the value came from: MenuHighlight when it was read from the
            ' device, and WindowText when the read failed and the selection was left as it was.
            If (Not _lcrInterface.MSMSetup_GetTolerance(uiValueRead)) Then
                Me.cbTolerance.ForeColor = SystemColors.WindowText
            Else
                Me.cbTolerance.ForeColor = SystemColors.MenuHighlight
                Me.cbTolerance.SelectedIndex = uiValueRead
            End If


        Catch ex As Exception
            MyMsg(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same read-and-mark pattern for each measurement setting. STARTED is set at the end
    ''' even after an exception, which activates the handlers that test it.
    ''' </summary>
    Private Sub loadMeasureConfigurations()

        Dim uiValueRead As UInt32

        Try
            If (Not _lcrInterface.MSMSetup_GetMeasurementType(uiValueRead)) Then
                Me.cbMeasurementType.ForeColor = SystemColors.WindowText
            Else
                Me.cbMeasurementType.ForeColor = SystemColors.MenuHighlight
                Me.cbMeasurementType.SelectedIndex = uiValueRead
            End If

            If (Not _lcrInterface.MSMSetup_GetPrimaryType(uiValueRead)) Then
                Me.cbPrimary.ForeColor = SystemColors.WindowText
            Else
                ' For primary type 4, SetSortingDefault runs before the selection is updated, so
                ' it sees the previous cbPrimary index.
                If uiValueRead = 4 Then
                    SetSortingDefault()
                End If
                Me.cbPrimary.ForeColor = SystemColors.MenuHighlight
                Me.cbPrimary.SelectedIndex = uiValueRead
            End If

            If (Not _lcrInterface.MSMSetup_GetSecondaryType(uiValueRead)) Then
                Me.cbSecondary.ForeColor = SystemColors.WindowText
            Else
                Me.cbSecondary.ForeColor = SystemColors.MenuHighlight
                Me.cbSecondary.SelectedIndex = uiValueRead
            End If

            If (Not _lcrInterface.MSMSetup_GetTestFrequency(uiValueRead)) Then
                Me.cbFreq.ForeColor = SystemColors.WindowText
            Else
                Me.cbFreq.ForeColor = SystemColors.MenuHighlight
                Me.cbFreq.SelectedIndex = uiValueRead
            End If

            If (Not _lcrInterface.MSMSetup_GetTestVoltage(uiValueRead)) Then
                Me.cbVoltage.ForeColor = SystemColors.WindowText
            Else
                Me.cbVoltage.ForeColor = SystemColors.MenuHighlight
                Me.cbVoltage.SelectedIndex = uiValueRead
            End If

            If (Not _lcrInterface.MSMSetup_GetContinuity(uiValueRead)) Then
                Me.cbContinuityThreshold.ForeColor = SystemColors.WindowText
            Else
                Me.cbContinuityThreshold.ForeColor = SystemColors.MenuHighlight
                Me.cbContinuityThreshold.SelectedIndex = uiValueRead
            End If
            If (Not _lcrInterface.MSMSetup_GetPhaseAngle(uiValueRead)) Then
                Me.cbPhaseAngle.ForeColor = SystemColors.WindowText
            Else
                Me.cbPhaseAngle.ForeColor = SystemColors.MenuHighlight
                Me.cbPhaseAngle.SelectedIndex = uiValueRead
            End If
            If (Not _lcrInterface.MSMSetup_GetCircuitType(uiValueRead)) Then
                Me.cbCircuit.ForeColor = SystemColors.WindowText
            Else
                Me.cbCircuit.ForeColor = SystemColors.MenuHighlight
                Me.cbCircuit.SelectedIndex = uiValueRead
            End If
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
        STARTED = True

    End Sub

    ''' <summary>
    ''' Refreshes the device display, applies the measurement defaults and then redraws.
    ''' </summary>
    Private Sub SystemParametersAutoset()
        _lcrInterface.UpdateDisplayLCR()
        autosetMeasureConfigs()
        DrawScreen(Me.picConfig)
    End Sub
    Private Sub btAutoSet_Click(sender As Object, e As EventArgs) Handles btAutoSet.Click
        autosetMeasureConfigs()

    End Sub
    ''' <summary>
    ''' Applies default measurement settings to both the form and the device. The first selections
    ''' run with STARTED unchanged, so their handlers can react. The second set is made with STARTED
    ''' False, so handlers that test it ignore them; the same values are then written to the device
    ''' and synced back. The primary type sent last is cbPrimary's index at that point, which is 0
    ''' after the reset above.
    ''' </summary>
    Private Sub autosetMeasureConfigs()
        _lcrInterface.MSMSetup_SetTolerance(1)
        Me.cbMeasurementType.SelectedIndex = 0
        Me.cbPrimary.SelectedIndex = 0
        Me.cbTolerance.SelectedIndex = 1
        If Me.cbPrimary.SelectedIndex = 0 Or Me.cbPrimary.SelectedIndex = 4 Then
            cbPrimary.SelectedIndex = 1
        End If
        _lcrInterface.UpdateDisplayLCR()
        STARTED = False
        Me.cbMeasurementType.SelectedIndex = 0
        Me.cbPrimary.SelectedIndex = 0
        Me.cbSecondary.SelectedIndex = 0
        Me.cbFreq.SelectedIndex = 0
        Me.cbVoltage.SelectedIndex = 0
        Me.cbPhaseAngle.SelectedIndex = 2
        Me.cbContinuityThreshold.SelectedIndex = 3
        Me.cbCircuit.SelectedIndex = 0

        STARTED = True

        _lcrInterface.MSMSetup_SetMeasurementType(MSMS_MEASUREMENT_TYPE_LCR)
        _lcrInterface.MSMSetup_SetPrimaryType(0)
        _lcrInterface.MSMSetup_SetSecondaryType(0)
        _lcrInterface.MSMSetup_SetTestSpeed(0)
        _lcrInterface.MSMSetup_SetTestFrequency(0)
        _lcrInterface.MSMSetup_SetTestVoltage(0)
        _lcrInterface.MSMSetup_SetPhaseAngle(2)
        _lcrInterface.MSMSetup_SetContinuity(3)
        _lcrInterface.MSMSetup_SetCircuitType(0)
        _lcrInterface.GUI_SyncWith_LCR()
        _lcrInterface.MSMSetup_SetPrimaryType(Me.cbPrimary.SelectedIndex)
        Me.isUpdateLCR = True
        Me.cbMeasurementType.Enabled = True
        Me.TabControlSettings.TabPages(3).Enabled = True

    End Sub

    ''' <summary>
    ''' Selects the system defaults with STARTED False, so handlers that test it ignore them. Each
    ''' box is then colored MenuHighlight, as the load methods do for values read from the device.
    ''' </summary>
    Private Sub autosetSystem2()
        STARTED = False
        Me.cbDisplayMode.SelectedIndex = 0
        Me.cbContrast.SelectedIndex = 2
        Me.cbSound.SelectedIndex = 0
        Me.cbTimeout.SelectedIndex = 1
        Me.cbSpeed.SelectedIndex = 3
        STARTED = True
        Me.cbDisplayMode.ForeColor = SystemColors.MenuHighlight
        Me.cbContrast.ForeColor = SystemColors.MenuHighlight
        Me.cbSound.ForeColor = SystemColors.MenuHighlight
        Me.cbTimeout.ForeColor = SystemColors.MenuHighlight
        Me.cbSpeed.ForeColor = SystemColors.MenuHighlight

    End Sub

    ''' <summary>
    ''' Sets the controls for sorting from the primary selection. Indexes 1, 2 and 3 each enable
    ''' only their own group of txbInputR, txbInputL or txbInputC with its unit box and save button,
    ''' and then call Sorting_SetRefValue; the secondary box is disabled for index 1 only. Indexes 0
    ''' and 4 only show a message and change nothing.
    ''' </summary>
    Public Sub SetSortingDefault()
        If cbPrimary.SelectedIndex = 0 Then
            MsgBox("Please select R or L or C")
            Exit Sub
        ElseIf cbPrimary.SelectedIndex = 1 Then
            cbPrimary.Enabled = True
            cbSecondary.Enabled = False
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = False
            txbInputR.Enabled = True
            txbInputL.Enabled = False
            txbInputC.Enabled = False
            cbRUnit.Enabled = True
            cbLUnit.Enabled = False
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = True
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = False
            Sorting_SetRefValue()
        ElseIf cbPrimary.SelectedIndex = 2 Then
            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = False
            txbInputR.Enabled = False
            txbInputL.Enabled = True
            txbInputC.Enabled = False
            cbRUnit.Enabled = False
            cbLUnit.Enabled = True
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = True
            btSaveInputC.Enabled = False
            Sorting_SetRefValue()
        ElseIf cbPrimary.SelectedIndex = 3 Then
            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = False
            txbInputR.Enabled = False
            txbInputL.Enabled = False
            txbInputC.Enabled = True
            cbRUnit.Enabled = False
            cbLUnit.Enabled = False
            cbCUnit.Enabled = True

            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = True
            Sorting_SetRefValue()

        ElseIf cbPrimary.SelectedIndex = 4 Then
            MsgBox("During Sorting, please select R or L or C")
            Exit Sub
        Else
            ' Any other index enables every setup box, forces the primary selection back to 1 and
            ' leaves all reference inputs disabled.
            MsgBox("During Sorting, please select R or L or C")
            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = True

            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = True
            cbPrimary.SelectedIndex = 1
            txbInputR.Enabled = False
            txbInputL.Enabled = False
            txbInputC.Enabled = False
            cbRUnit.Enabled = False
            cbLUnit.Enabled = False
            cbCUnit.Enabled = False
            btSaveInputR.Enabled = False
            btSaveInputL.Enabled = False
            btSaveInputC.Enabled = False
        End If


    End Sub


End Class
