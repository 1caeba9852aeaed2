' Keeps the measurement setup controls consistent with the chosen measurement type and primary
' parameter, and sends each setup choice to `_lcrInterface`.
' `dropdown_menus_control_measure_setup` runs on every setup combo change. It stops any recording,
' then turns controls, timers and the record button on or off for the current indices. In sorting
' mode it also reads a reference value and sends it to the interface. The per-combo handlers pass
' the new index to the interface only when `STARTED` is True, and most of them first call
' `WaitTimerBusy` so the timer's work can finish. The system-setting combos send their value, then
' call `Retr` and `SaveMySettings`, except the timeout combo, which calls `MSMSetup_Refr` instead.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports LCR_CIL

Partial Public Class ComponentTestForm
    Inherits Form

    ''' <summary>
    ''' Shared handler for all setup combos, so a change to any one of them rebuilds the whole
    ''' enabled/visible state from the current indices of cbMeasurementType and cbPrimary. Some
    ''' branches assign SelectedIndex on combos this method handles; a changed index raises
    ''' SelectedIndexChanged again, so this method and the matching per-combo handler run again
    ''' before the branch continues.
    ''' </summary>
    Private Sub dropdown_menus_control_measure_setup(sender As Object, e As EventArgs) Handles cbMeasurementType.SelectedIndexChanged, cbPhaseAngle.SelectedIndexChanged, cbContinuityThreshold.SelectedIndexChanged, cbVoltage.SelectedIndexChanged, cbFreq.SelectedIndexChanged, cbPrimary.SelectedIndexChanged, cbSecondary.SelectedIndexChanged, cbCircuit.SelectedIndexChanged
        ' The sorting reference inputs start disabled on every pass; only the sorting branch (type
        ' 4) re-enables the text box, unit combo and save button for the current primary
        ' parameter.
        txbInputR.Enabled = False
        txbInputL.Enabled = False
        txbInputC.Enabled = False

        ' Un Checked For Unit
        cbRUnit.Enabled = False
        cbLUnit.Enabled = False
        cbCUnit.Enabled = False

        btSaveInputR.Enabled = False
        btSaveInputL.Enabled = False
        btSaveInputC.Enabled = False

        ' Any setup change while recording stops the recording: the settings controls are unlocked
        ' again, the button reverts to "Start Recording" and measureTimer is restarted.
        If recordingInProgress = True Then
            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = True
            tlySortSetup.Enabled = True
            cbPhaseAngle.Enabled = True
            cbMeasurementType.Enabled = True
            btStartLogging.Enabled = True
            TabControlSettings.TabPages.Item(3).Enabled = True

            recordingInProgress = False
            btStartStopRecording.Text = "Start Recording"
            measureTimer.Enabled = True

        End If

        ' readTimer is switched off here on every pass; only the Continuity Beep (6) branch and a
        ' completed sorting (4) branch switch it back on.
        readTimer.Enabled = False

        ' The record button is hidden for every type except 5; the type-5 branch shows it again
        ' only when the primary is R, L or C.
        If cbMeasurementType.SelectedIndex <> 5 Then
            btStartStopRecording.Visible = False
        End If


        If cbMeasurementType.SelectedIndex = 0 Then
            ' Normal Measurement
            btStartLogging.Enabled = True

            ' Primary indices 1 to 4 narrow which options can be changed, for example index 1 (R)
            ' disables secondary, circuit, threshold, sort setup and phase angle. Index 0 and any
            ' index above 4 leave the secondary and circuit combos usable.
            If cbPrimary.SelectedIndex = 0 Then
                ' Primary parameter is AUTO
                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = True
                tlySortSetup.Enabled = True
                cbPhaseAngle.Enabled = True

            ElseIf cbPrimary.SelectedIndex = 1 Then
                ' Primary parameter is R
                cbPrimary.Enabled = True
                cbSecondary.Enabled = False
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = False
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False

            ElseIf cbPrimary.SelectedIndex = 2 Then
                ' Primary parameter is L
                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False
            ElseIf cbPrimary.SelectedIndex = 3 Then
                ' Primary parameter is C
                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False
            ElseIf cbPrimary.SelectedIndex = 4 Then
                ' Primary parameter is Vdc
                cbPrimary.Enabled = True
                cbSecondary.Enabled = False
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = False
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False
            Else
                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False
            End If

        ElseIf cbMeasurementType.SelectedIndex = 1 Then
            ' Vdc Measurement
            btStartLogging.Enabled = True
            ' Tab page 3 is disabled by the Vdc, Continuity, Auto Power On and Continuity Beep
            ' branches, and in this method it is re-enabled only by the recording-stop block
            ' above.
            TabControlSettings.TabPages.Item(3).Enabled = False

            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            cbPhaseAngle.Enabled = False
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbCircuit.Enabled = False
            ' Vdc forces the secondary selection to 1; when the index changes,
            ' cbSecondary_SelectedIndexChanged also sends it to the interface if STARTED is True.
            cbSecondary.SelectedIndex = 1


        ElseIf cbMeasurementType.SelectedIndex = 2 Then
            ' Continuity Measure
            btStartLogging.Enabled = True
            TabControlSettings.TabPages.Item(3).Enabled = False

            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            cbPhaseAngle.Enabled = False
            cbFreq.Enabled = False
            cbVoltage.Enabled = False
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbCircuit.Enabled = False

        ElseIf cbMeasurementType.SelectedIndex = 3 Then
            '  Auto Power On
            btStartLogging.Enabled = False
            TabControlSettings.TabPages.Item(3).Enabled = False

            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            cbPhaseAngle.Enabled = False
            cbFreq.Enabled = False
            cbVoltage.Enabled = False
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbCircuit.Enabled = False

        ElseIf cbMeasurementType.SelectedIndex = 6 Then

            'Continuity Beep
            btStartLogging.Enabled = True
            TabControlSettings.TabPages.Item(3).Enabled = False
            ' Continuity Beep turns the sound setting on at the interface and highlights cbSound,
            ' but it leaves cbSound.SelectedIndex unchanged.
            _lcrInterface.SYSInfo_SetSound(1)
            cbSound.ForeColor = SystemColors.MenuHighlight

            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            ' The frequency (index 3) and voltage (index 0) are fixed and then locked; setting
            ' them raises their own handlers, which send the values when STARTED is True.
            cbFreq.SelectedIndex = 3
            cbFreq.Enabled = False
            cbVoltage.SelectedIndex = 0
            cbVoltage.Enabled = False
            cbPhaseAngle.Enabled = False
            cbContinuityThreshold.Enabled = True
            cbCircuit.Enabled = False
            tlySortSetup.Enabled = False
            readTimer.Enabled = True

        ElseIf cbMeasurementType.SelectedIndex = 4 Then
            ' Sorting:
            If cbPrimary.SelectedIndex = 0 Or cbPrimary.SelectedIndex = 4 Then
                ' Sorting needs an R, L or C primary, so index 0 or 4 is replaced by 1 (R). The
                ' new index re-enters this method and cbPrimary_SelectedIndexChanged before the
                ' checks below run.
                cbPrimary.SelectedIndex = 1  ' Select R 
            End If

            If cbPrimary.SelectedIndex = 1 Then
                ' Primary parameter is R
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

                ' An empty box shows a message and exits, which leaves readTimer off and
                ' btStartLogging as set earlier. The input controls were already enabled above, so
                ' the user can type a value and use the save button.
                If txbInputR.Text = "" Then
                    MsgBox("Please input valid number")
                    Exit Sub
                Else
                    Try
                        ' The entry is scaled by 1000 to the power of the unit index, so "4.7"
                        ' with unit index 2 gives 4.7 × 1000² = 4,700,000 in mΩ. Text that
                        ' Convert.ToSingle cannot parse throws and is reported by the outer Catch.
                        m_ref_value = Convert.ToSingle(txbInputR.Text) * (1000 ^ cbRUnit.SelectedIndex)            ' m_ref_value is nondimensional value
                        m_ref_unit = "mΩ"

                        'Set referrence value in MSB 
                        Try
                            ' The inner Try only reports a failed send. m_ref_value keeps the
                            ' parsed value, and the label below is still updated.
                            _lcrInterface.SetSortValue(0, m_ref_value)
                        Catch ex As Exception
                            MsgBox("Cannot set sort value.")
                        End Try

                    Catch ex As Exception
                        MsgBox("Please input valid number")
                        Exit Sub
                    End Try
                End If
                ' The third argument is the primary index (1 = R here), matching the SetSortValue
                ' channel plus one.
                lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 1, False)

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

                If txbInputL.Text = "" Then
                    MsgBox("Please input valid number")
                    Exit Sub
                Else
                    Try
                        ' Same flow as R: the value is scaled to nH, and SetSortValue uses channel
                        ' 1.
                        m_ref_value = Convert.ToSingle(txbInputL.Text) * (1000 ^ cbLUnit.SelectedIndex)   ' m_ref_value is nondimensional value
                        m_ref_unit = "nH"

                        'Set referrence value in MSB
                        Try
                            _lcrInterface.SetSortValue(1, m_ref_value)
                        Catch ex As Exception
                            MsgBox("Cannot set sort value.")
                        End Try

                    Catch ex As Exception
                        MsgBox("Please input valid number")
                        Exit Sub
                    End Try
                End If
                lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 2, False)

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

                If txbInputC.Text = "" Then
                    MsgBox("Please input valid number")
                    Exit Sub
                Else
                    Try
                        ' Same flow as R: the value is scaled to pF, and SetSortValue uses channel
                        ' 2.
                        m_ref_value = Convert.ToSingle(txbInputC.Text) * (1000 ^ cbCUnit.SelectedIndex)   ' m_ref_value is nondimensional value
                        m_ref_unit = "pF"

                        'Set referrence value in MSB
                        Try
                            _lcrInterface.SetSortValue(2, m_ref_value)
                        Catch ex As Exception
                            MsgBox("Cannot set sort value.")
                        End Try

                    Catch ex As Exception
                        MsgBox("Please input valid number")
                        Exit Sub
                    End Try
                End If
                lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 3, False)
            Else
                ' This is reached only if the primary is outside 1 to 3 after the forced change.
                ' Resetting the type to 0 re-enters this method in Normal mode.
                MsgBox("Please select R Or L Or C")
                cbMeasurementType.SelectedIndex = 0
                Exit Sub
            End If

            ' Logging and readTimer are enabled only when a reference value was parsed, because
            ' both the empty and the invalid input paths exit before this line.
            btStartLogging.Enabled = True
            readTimer.Enabled = True

        ElseIf (cbMeasurementType.SelectedIndex = 5) Then
            cbPrimary.Enabled = True
            cbSecondary.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbCircuit.Enabled = True
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbPhaseAngle.Enabled = True
            readTimer.Enabled = False

            ' Type 5 also needs an R, L or C primary, so index 0 or 4 becomes R, as in sorting.
            If cbPrimary.SelectedIndex = 0 Or cbPrimary.SelectedIndex = 4 Then
                cbPrimary.SelectedIndex = 1  ' Select R 
            End If

            If cbPrimary.SelectedIndex = 1 Then
                ' Primary parameter is R
                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False
                btStartStopRecording.Visible = True

            ElseIf cbPrimary.SelectedIndex = 2 Then
                ' Primary parameter is L
                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False
                btStartStopRecording.Visible = True

            ElseIf cbPrimary.SelectedIndex = 3 Then
                ' Primary parameter is C
                cbPrimary.Enabled = True
                cbSecondary.Enabled = True
                cbFreq.Enabled = True
                cbVoltage.Enabled = True
                cbCircuit.Enabled = True
                cbContinuityThreshold.Enabled = False
                tlySortSetup.Enabled = False
                cbPhaseAngle.Enabled = False
                btStartStopRecording.Visible = True
            Else
                MsgBox("Please select R Or L Or C")
                cbMeasurementType.SelectedIndex = 0
                Exit Sub
            End If
            ' In type 5, logging is turned off and the secondary is reset to index 0, which raises
            ' cbSecondary_SelectedIndexChanged.
            btStartLogging.Enabled = False
            cbSecondary.SelectedIndex = 0


        Else
            '  Normal Measure
            cbPrimary.Enabled = True
            ' The Else covers every type index not handled above (7 and up, or -1 when nothing is
            ' selected) and unlocks all setup controls.
            cbSecondary.Enabled = True
            cbPhaseAngle.Enabled = True
            cbFreq.Enabled = True
            cbVoltage.Enabled = True
            cbContinuityThreshold.Enabled = True
            cbCircuit.Enabled = True
            tlySortSetup.Enabled = True

        End If

    End Sub


    ''' <summary>
    ''' Also handles cbMeasurementType changes. Types 0 to 2 show the log table, and the other types
    ''' show the sort table. The new type is sent to the interface only when STARTED is True.
    ''' </summary>
    Private Sub cbMeasurementType_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles cbMeasurementType.SelectedIndexChanged
        Try
            If cbMeasurementType.SelectedIndex < 3 Then
                ' The grid is first bound to a Clone (same schema, no rows) with
                ' AutoGenerateColumns on so columns come from the schema. It is then bound to the
                ' real table with generation off.
                ComponentGridView.DataSource = m_log_dataTable.Clone
                ComponentGridView.AutoGenerateColumns = True
                ComponentGridView.DataSource = m_log_dataTable
                ComponentGridView.AutoGenerateColumns = False
                ComponentGridView.Update()
            Else
                ComponentGridView.DataSource = m_sort_dataTable.Clone
                ComponentGridView.AutoGenerateColumns = True
                ComponentGridView.DataSource = m_sort_dataTable
                ComponentGridView.AutoGenerateColumns = False
                ComponentGridView.Update()
            End If
            bClear()

            ' Before the connection is started, only the grid binding and bClear run; nothing is
            ' sent.
            If STARTED = False Then
                Exit Sub
            End If

            WaitTimerBusy()
            ' SelectedIndex -1 cannot convert to UInteger and throws an OverflowException, which
            ' the Catch below shows through MyMsg.
            Dim d As UInteger = cbMeasurementType.SelectedIndex
            ' Type 5 is never sent to the interface. Every other type also hides the record button
            ' here.
            If d <> 5 Then
                _lcrInterface.MSMSetup_SetMeasurementType(d)
                btStartStopRecording.Visible = False
            End If

        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The primary type is sent only when STARTED is True. In sorting mode the tolerance is reset
    ''' to 1 on both the interface and cbTolerance; the combo change raises
    ''' cbTolerance_SelectedIndexChanged, which sends it again.
    ''' </summary>
    Private Sub cbPrimary_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbPrimary.SelectedIndexChanged
        If STARTED = True Then
            Try
                ' Unlike the other setup handlers, the primary type is sent before WaitTimerBusy.
                _lcrInterface.MSMSetup_SetPrimaryType(cbPrimary.SelectedIndex)
                WaitTimerBusy()

                If cbMeasurementType.SelectedIndex = 4 Then
                    _lcrInterface.MSMSetup_SetTolerance(1)
                    cbTolerance.SelectedIndex = 1
                End If
                isUpdateLCR = True
            Catch ex As Exception
                MyMsg(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The interface's Boolean result sets the colour: False gives WindowText, True gives
    ''' MenuHighlight. An exception also gives MenuHighlight after the message.
    ''' </summary>
    Private Sub cbSecondary_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbSecondary.SelectedIndexChanged
        If STARTED = True Then
            WaitTimerBusy()
            Try
                If _lcrInterface.MSMSetup_SetSecondaryType(cbSecondary.SelectedIndex) = False Then
                    cbSecondary.ForeColor = SystemColors.WindowText
                Else
                    cbSecondary.ForeColor = SystemColors.MenuHighlight
                End If

            Catch ex As Exception
                Call MyMsg(ex.Message)
                cbSecondary.ForeColor = SystemColors.MenuHighlight
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Frequency, voltage, phase angle, continuity threshold, circuit and tolerance all follow one
    ''' pattern. When STARTED is True, the handler waits for the timer, sends the index and
    ''' highlights the combo, and the combo is highlighted even when the send throws.
    ''' </summary>
    Private Sub cbFreq_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbFreq.SelectedIndexChanged
        If STARTED = True Then
            WaitTimerBusy()
            Try
                _lcrInterface.MSMSetup_SetTestFrequency(cbFreq.SelectedIndex)
                cbFreq.ForeColor = SystemColors.MenuHighlight

            Catch ex As Exception
                Call MyMsg(ex.Message)
                cbFreq.ForeColor = SystemColors.MenuHighlight
            End Try
        End If
    End Sub

    Private Sub cbVoltage_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbVoltage.SelectedIndexChanged
        If STARTED = True Then
            WaitTimerBusy()
            Try
                _lcrInterface.MSMSetup_SetTestVoltage(cbVoltage.SelectedIndex)
                cbVoltage.ForeColor = SystemColors.MenuHighlight

            Catch ex As Exception
                Call MyMsg(ex.Message)
                cbVoltage.ForeColor = SystemColors.MenuHighlight
            End Try
        End If
    End Sub

    Private Sub cbPhaseAngle_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbPhaseAngle.SelectedIndexChanged
        If STARTED = True Then
            WaitTimerBusy()
            Try
                _lcrInterface.MSMSetup_SetPhaseAngle(cbPhaseAngle.SelectedIndex)
                cbPhaseAngle.ForeColor = SystemColors.MenuHighlight

            Catch ex As Exception
                Call MyMsg(ex.Message)
                cbPhaseAngle.ForeColor = SystemColors.MenuHighlight
            End Try
        End If
    End Sub

    Private Sub cbContinuityThreshold_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbContinuityThreshold.SelectedIndexChanged
        If STARTED = True Then
            WaitTimerBusy()
            Try
                _lcrInterface.MSMSetup_SetContinuity(cbContinuityThreshold.SelectedIndex)
                cbContinuityThreshold.ForeColor = SystemColors.MenuHighlight

            Catch ex As Exception
                Call MyMsg(ex.Message)
                cbContinuityThreshold.ForeColor = SystemColors.MenuHighlight
            End Try
        End If
    End Sub

    Private Sub cbCircuit_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cbCircuit.SelectedIndexChanged
        If STARTED = True Then
            WaitTimerBusy()
            Try
                _lcrInterface.MSMSetup_SetCircuitType(cbCircuit.SelectedIndex)
                cbCircuit.ForeColor = SystemColors.MenuHighlight

            Catch ex As Exception
                Call MyMsg(ex.Message)
                cbCircuit.ForeColor = SystemColors.MenuHighlight
            End Try
        End If
    End Sub

    Private Sub cbTolerance_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbTolerance.SelectedIndexChanged
        If STARTED = True Then
            WaitTimerBusy()
            Try
                _lcrInterface.MSMSetup_SetTolerance(cbTolerance.SelectedIndex)
                cbTolerance.ForeColor = SystemColors.MenuHighlight

            Catch ex As Exception
                Call MyMsg(ex.Message)
                cbTolerance.ForeColor = SystemColors.MenuHighlight
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the reference value for the current primary (1 = R, 2 = L, 3 = C) and sends it to
    ''' the matching channel (0, 1, 2). There is no empty-text check, so an empty or invalid box
    ''' throws inside the Try and is reported through MyMsg. For any other primary index,
    ''' m_ref_value is not changed and the label shows the previous value.
    ''' </summary>
    Private Sub Sorting_SetRefValue()
        Try
            If cbPrimary.SelectedIndex = 1 Then
                m_ref_value = Convert.ToSingle(txbInputR.Text) * (1000 ^ cbRUnit.SelectedIndex)            ' m_ref_value is nondimensional value
                m_ref_unit = "mΩ"
                ' Only the R branch also keeps a copy in m_ref_value_R.
                m_ref_value_R = m_ref_value

                'Set reference value in MSB
                _lcrInterface.SetSortValue(0, m_ref_value)
            ElseIf cbPrimary.SelectedIndex = 2 Then
                m_ref_value = Convert.ToSingle(txbInputL.Text) * (1000 ^ cbLUnit.SelectedIndex)           ' m_ref_value is nondimensional value
                m_ref_unit = "nH"

                'Set reference value in MSB
                _lcrInterface.SetSortValue(1, m_ref_value)
            ElseIf cbPrimary.SelectedIndex = 3 Then
                m_ref_value = Convert.ToSingle(txbInputC.Text) * (1000 ^ cbCUnit.SelectedIndex)            ' m_ref_value is nondimensional value
                m_ref_unit = "pF"

                'Set reference value in MSB
                _lcrInterface.SetSortValue(2, m_ref_value)
            End If

            ' The primary index is passed as the third argument, so it matches the literal 1, 2
            ' and 3 used by the save buttons for R, L and C.
            lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, cbPrimary.SelectedIndex, False)
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same parse, scale and send steps as the sorting branch for R, run when the save button is
    ''' clicked; a failed send still updates the label.
    ''' </summary>
    Private Sub btSaveInputR_Click(sender As Object, e As EventArgs) Handles btSaveInputR.Click
        If txbInputR.Text = "" Then
            MsgBox("Please input valid number")
            Exit Sub
        Else
            Try
                m_ref_value = Convert.ToSingle(txbInputR.Text) * (1000 ^ cbRUnit.SelectedIndex)            ' m_ref_value is nondimensional value
                m_ref_unit = "mΩ"

                'Set referrence value in MSB 
                Try
                    _lcrInterface.SetSortValue(0, m_ref_value)
                Catch ex As Exception
                    MsgBox("Cannot set sort value.")
                End Try

            Catch ex As Exception
                MsgBox("Please input valid number")
                Exit Sub
            End Try
        End If
        lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 1, False)

    End Sub

    ''' <summary>
    ''' Same as the R save button, but the value is scaled to nH and sent on channel 1.
    ''' </summary>
    Private Sub btSaveInputL_Click(sender As Object, e As EventArgs) Handles btSaveInputL.Click
        If txbInputL.Text = "" Then
            MsgBox("Please input valid number")
            Exit Sub
        Else
            Try
                m_ref_value = Convert.ToSingle(txbInputL.Text) * (1000 ^ cbLUnit.SelectedIndex)   ' m_ref_value is nondimensional value
                m_ref_unit = "nH"

                'Set referrence value in MSB
                Try
                    _lcrInterface.SetSortValue(1, m_ref_value)
                Catch ex As Exception
                    MsgBox("Cannot set sort value.")
                End Try

            Catch ex As Exception
                MsgBox("Please input valid number")
                Exit Sub
            End Try
        End If
        lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 2, False)

    End Sub

    ''' <summary>
    ''' Same as the R save button, but the value is scaled to pF and sent on channel 2.
    ''' </summary>
    Private Sub btSaveInputC_Click(sender As Object, e As EventArgs) Handles btSaveInputC.Click
        If txbInputC.Text = "" Then
            MsgBox("Please input valid number")
            Exit Sub
        Else
            Try
                m_ref_value = Convert.ToSingle(txbInputC.Text) * (1000 ^ cbCUnit.SelectedIndex)   ' m_ref_value is nondimensional value
                m_ref_unit = "pF"

                'Set referrence value in MSB
                Try
                    _lcrInterface.SetSortValue(2, m_ref_value)
                Catch ex As Exception
                    MsgBox("Cannot set sort value.")
                End Try

            Catch ex As Exception
                MsgBox("Please input valid number")
                Exit Sub
            End Try
        End If
        lbCurrentValue.Text = ComponentValueToString(m_ref_value, 0, 3, False)
    End Sub

    Private Sub btSaveNewValue_Click(sender As Object, e As EventArgs) Handles btSaveNewValue.Click

    End Sub

    ''' <summary>
    ''' Returns a boxed Boolean. It is True only when GUI_SyncWith_LCR is True both before and after
    ''' UpdateDisplayLCR, and UpdateDisplayLCR returns something other than 1. Otherwise it returns
    ''' False.
    ''' </summary>
    Private Function UpdateSystemSettingLCR() As Object
        Dim f As Object = False
        If _lcrInterface.GUI_SyncWith_LCR = True Then
            If _lcrInterface.UpdateDisplayLCR() <> 1 Then
                If _lcrInterface.GUI_SyncWith_LCR = True Then
                    f = True
                End If
            End If
        End If
        Return f
    End Function

    ''' <summary>
    ''' Busy-waits while timerBusy is set, for at most 100,000 loop passes. If the flag is still set
    ''' when the count runs out, the method returns anyway, so callers go ahead either way.
    ''' </summary>
    Private Sub WaitTimerBusy()
        Dim co As Integer = 100000
        While timerBusy And co > 0
            co = co - 1
        End While
    End Sub

    Private Sub cbDisplayMode_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbDisplayMode.SelectedIndexChanged
        _lcrInterface.SYSInfo_SetDisplayMode(cbDisplayMode.SelectedIndex)
        Call Retr()
        SaveMySettings()
    End Sub

    Private Sub cbContrast_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbContrast.SelectedIndexChanged
        ' The contrast sent is offset by 2, so combo index 0 sends 2 and index 3 sends 5.
        _lcrInterface.SYSInfo_SetDisplayContrast(2 + cbContrast.SelectedIndex)
        Call Retr()
        SaveMySettings()
    End Sub

    Private Sub cbSound_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbSound.SelectedIndexChanged
        ' The sound, display mode and contrast handlers send their value even when STARTED is
        ' False. Each then calls Retr and SaveMySettings.
        _lcrInterface.SYSInfo_SetSound(cbSound.SelectedIndex)
        Call Retr()
        SaveMySettings()
    End Sub

    Private Sub cbTimeout_SelectedIndexChanged(sender As Object, e As EventArgs) _
            Handles cbTimeout.SelectedIndexChanged
        ' The timeout change calls MSMSetup_Refr after sending, and unlike the other system
        ' settings it does not call Retr or SaveMySettings.
        _lcrInterface.SYSInfo_SetTimeout(cbTimeout.SelectedIndex)
        _lcrInterface.MSMSetup_Refr()
    End Sub

End Class
