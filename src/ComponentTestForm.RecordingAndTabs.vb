Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Newtonsoft.Json
Imports LCR_CIL
Imports System.Data.DataTableExtensions
Imports System.Threading

Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

    '1 - R, 2 - L, 3 - C, 4 - Phase
    Public Function ComponentValueToString(ByVal c_val As Single, ByVal c_val_order As Integer, ByVal c_type As Integer, ByVal c_prefix As Boolean) As String
        ' Builds the display text by scaling the value down by thousands, picking a unit from the
        ' resulting order, and appending the number with a precision that depends on its size. For
        ' example, 4700 at order 1 with type 1 and prefix on becomes 4.7 at order 2, giving "R=
        ' 4.7000 kΩ". If the final order has no matching case, the unit stays empty. Any exception
        ' is swallowed, and whatever text was built so far is returned.
        Dim display_string As String = ""
        Dim unit_string As String = ""
        Try
            'clean up componets value if not need to be improved

            If c_type = 2 Then
                ' Only inductance values below -100 are forced to zero. Other negative values skip
                ' the scaling loop and are printed with four decimals.
                If c_val < -100 Then c_val = 0
            End If

            'reduce component value to adequate range
            'and calculate string name for unit name
            While (c_val >= 1000)
                ' Each division by 1000 raises the order by one, so 2200000 at order 0 becomes 2.2
                ' at order 2. The order decides the unit name below, so a value and an order
                ' passed in mismatched give a wrong unit.
                c_val = c_val / 1000
                c_val_order = c_val_order + 1
            End While

            'CREATE STRING WITH UNIT OF MEASUREMENT
            Select Case c_type
                Case 1   'R Value
                    If c_prefix = True Then display_string = "R= "
                    Select Case (c_val_order)
                        Case 0
                            unit_string = "m" & ChrW(937)   'mili ohm
                        Case 1
                            unit_string = ChrW(937)   'Omah symbol
                        Case 2
                            unit_string = "k" & ChrW(937)   'kilo ohm
                        Case 3
                            unit_string = "M" & ChrW(937)   'mega ohm
                    End Select
                Case 2  'L Value
                    If c_prefix = True Then display_string = "L= "
                    Select Case (c_val_order)
                        Case 0
                            unit_string = "nH"   'nano henry
                        Case 1
                            unit_string = "uH"   'micro henry
                        Case 2
                            unit_string = "mH"   'mili symbol
                        Case 3
                            unit_string = "H"        'one H
                    End Select
                Case 3  'C Value
                    If c_prefix = True Then display_string = "C= "
                    Select Case (c_val_order)
                        Case 0
                            unit_string = "pF"    'pico symbol = picoFarad"
                        Case 1
                            unit_string = "nF"    'nano symbol = nanoFarad"
                        Case 2
                            unit_string = "uF"   'micro symbol
                        Case 3
                            unit_string = "mF"    'mili symbol
                        Case 4
                            unit_string = "F"     'one F symbol
                    End Select
                Case 4  'Phase Value
                    If c_prefix = True Then display_string = ChrW(415) & "= "     'Tetta symbol
                    ' The phase unit ignores the order, and it already starts with a space, so the
                    ' number and the degree sign end up two spaces apart.
                    unit_string = " " + ChrW(176)  'degree symbol
                Case Else
                    display_string = ""
            End Select

            'Cut off to 3 digits values (999.999)
            If (c_val >= 100) Then
                ' Precision shrinks as the integer part grows: 123.456 gives "123.46", 47.5 gives
                ' "47.500", and 1.2 gives "1.2000". Formatting follows the current culture's
                ' decimal separator.
                display_string = display_string & c_val.ToString("F2") + " " + unit_string
            ElseIf (c_val >= 10) Then
                display_string = display_string & c_val.ToString("F3") + " " + unit_string
            ElseIf (c_val >= 1) Then
                display_string = display_string & c_val.ToString("F4") + " " + unit_string
            Else
                display_string = display_string & c_val.ToString("F4") + " " + unit_string
            End If
        Catch ex As Exception

        End Try
        Return display_string
    End Function

    ''' <summary>
    ''' The button's own caption holds the recording state, cycling Start, then Pause, then Resume,
    ''' then Pause again. Changing any caption string breaks the comparisons.
    ''' </summary>
    Private Sub btStartStopRecording_Click(sender As Object, e As EventArgs) Handles btStartStopRecording.Click
        If btStartStopRecording.Text = "Start Recording" Then
            ' Primary selections 0 and 4 are refused before anything is changed, so a refused
            ' click leaves the caption and timers untouched.
            If (cbPrimary.SelectedIndex = 0) Or (cbPrimary.SelectedIndex = 4) Then
                MsgBox("Please select R or L or C")
                Exit Sub
            End If
            btStartStopRecording.Text = "Pause Recording"
            'Set GUI min,max,average to initial value
            GUI_Rec_Max = -10 ^ 12
            GUI_Rec_Min = 10 ^ 12
            GUI_Rec_Aver = 0
            GUI_Rec_Count = 0
            'disable all control GUI
            cbPrimary.Enabled = False
            cbSecondary.Enabled = False
            cbFreq.Enabled = False
            cbVoltage.Enabled = False
            cbCircuit.Enabled = False
            cbContinuityThreshold.Enabled = False
            tlySortSetup.Enabled = False
            cbPhaseAngle.Enabled = False
            ' The device is switched to its recording measurement type and its display refreshed
            ' before the timers start polling.
            _lcrInterface.MSMSetup_SetMeasurementType(MSMS_MEASUREMENT_TYPE_RECORDING)   ' 5: AUTO  (BUG FAST MEASURE=COMPARATOR)
            _lcrInterface.UpdateDisplayLCR()

            recordingInProgress = True
            readTimer.Enabled = True
            measureTimer.Enabled = True
        Else
            If btStartStopRecording.Text = "Resume Recording" Then
                recordingInProgress = True
                readTimer.Enabled = True
                measureTimer.Enabled = True
                btStartStopRecording.Text = "Pause Recording"
            Else
                ' Pausing only stops the two timers. recordingInProgress stays True, and the min,
                ' max, average and count are kept, because only the Start branch resets them.
                readTimer.Enabled = False
                measureTimer.Enabled = False
                btStartStopRecording.Text = "Resume Recording"
            End If
        End If
    End Sub

    Private Sub btTestSelectedComp_Click(sender As Object, e As EventArgs) Handles btTestSelectedComp.Click
        ' The device is switched to manual LCR measurement while both timers are held off.
        ' EnableTimers then restores whatever timer state existed before. This happens even if the
        ' empty-profile check below then aborts.
        EnableTimers(False)
        _lcrInterface.MSMSetup_SetMeasurementType(MSMS_MEASUREMENT_TYPE_LCR)   'Maually
        _lcrInterface.GUI_SyncWith_LCR()
        _lcrInterface.UpdateDisplayLCR()
        _lcrInterface.GUI_SyncWith_LCR()
        EnableTimers(True)

        If ComponentGridView.Rows.Count = 0 Then
            MsgBox("Profile should have at least one component")
            Exit Sub
        End If
        ' The profile is saved before testing, so a later Clear Test Results reloads this state
        ' from disk.
        SaveCurrentProfile()
        ' Tabs and editing controls are locked while the test runs. Afterwards only the tabs and
        ' the stop, export, clear and pause buttons are restored; the editing controls stay
        ' disabled.
        TabControlSettings.TabPages(0).Enabled = False
        TabControlSettings.TabPages(1).Enabled = False
        TabControlSettings.TabPages(2).Enabled = False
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
        btStopTest.Enabled = True ' Stop button active
        btMIExport.Enabled = False
        btClearTestResults.Enabled = False
        btPause.Enabled = True
        GUI_PassValue = "" 'After each test reset test results
        ' Both timers stay off for the whole synchronous MI_TestComponents call, so no periodic
        ' read or measure runs during the test.
        measureTimer.Enabled = False
        readTimer.Enabled = False
        mcidTestFlag = True
        MI_TestComponents(mIcomponentIndex, False)
        SystemParametersAutoset()
        autosetSystem()
        ' The timers are turned back on unconditionally here, whatever state they were in before
        ' the click.
        measureTimer.Enabled = True
        readTimer.Enabled = True
        btStopTest.Enabled = False
        btMIExport.Enabled = True
        btClearTestResults.Enabled = True
        btPause.Enabled = False

        TabControlSettings.TabPages(0).Enabled = True
        TabControlSettings.TabPages(1).Enabled = True
        TabControlSettings.TabPages(2).Enabled = True
    End Sub

    ''' <summary>
    ''' Disabling records each timer's current state, and enabling restores exactly that state
    ''' rather than forcing the timers on. Calls must alternate. Two False calls in a row overwrite
    ''' the saved state with False, so the following True would leave both timers off.
    ''' </summary>
    Private Sub EnableTimers(ByVal enable As Boolean)
        If enable = False Then
            _measureTimerWasEnabled = measureTimer.Enabled
            _readTimerWasEnabled = readTimer.Enabled
            measureTimer.Enabled = enable
            readTimer.Enabled = enable
        Else
            measureTimer.Enabled = _measureTimerWasEnabled
            readTimer.Enabled = _readTimerWasEnabled
        End If
    End Sub

    Private Sub DisconnectMessage()
        ' Only the shared message fields and the message timer are set here. Displaying them is
        ' left to the drawing code.
        GUI_Message = "DEVICE DISCONNECTED"
        GUI_Message_p = "WAITING FOR CONNECTION"
        GUI_Message_t = ""
        GUI_Message_timer = 1
    End Sub

    ''' <summary>
    ''' Clearing results means reloading the saved profile from disk, which discards any results
    ''' held only in memory. If the file does not exist, only the message state and the component
    ''' index are reset.
    ''' </summary>
    Private Sub btClearTestResults_Click(sender As Object, e As EventArgs) Handles btClearTestResults.Click
        GUI_Message_timer = 0
        GUI_ScreenBackgroundTout = 0
        GUI_PassValue = "" 'After each test reset test results
        Try
            If (File.Exists(currentProfileFileName)) Then
                Using Stream = File.OpenRead(currentProfileFileName)
                    Dim formatter As New BinaryFormatter
                    ' The formatter consults ProfileBinder to map serialized type names while
                    ' deserializing. If the file holds something other than a DataTable, CType
                    ' throws and the catch below shows the message.
                    formatter.Binder = New ProfileBinder()
                    m_mid_dataTable = CType(formatter.Deserialize(Stream), DataTable)
                    Stream.Close()
                End Using
                ' Column generation is on only while binding, so the grid builds its columns from
                ' the loaded table. It is then switched off so later rebinding does not regenerate
                ' them.
                ComponentGridView.AutoGenerateColumns = True
                ComponentGridView.DataSource = m_mid_dataTable
                ComponentGridView.AutoGenerateColumns = False
                ' With an empty table, no row is selected and the editing controls are left as
                ' they were.
                If ComponentGridView.Rows.Count > 0 Then
                    mIcomponentIndex = 0
                    ComponentGridView.Rows(mIcomponentIndex).Selected = True
                    MIDataviewToSetup()

                    btSaveProfile.Enabled = True
                    cbMIPrimary.Enabled = True
                    txbMIComponent.Enabled = True
                    txbMIInputR.Enabled = True
                    txbMIInputC.Enabled = True
                    txbMIInputL.Enabled = True
                    cbMIRUnit.Enabled = True
                    cbMIFreq.Enabled = True
                    cbMITestVoltage.Enabled = True
                    cbMITolerance.Enabled = True
                    btAddComponent.Enabled = True
                    btMIPrevComp.Enabled = True
                    btDeleteItem.Enabled = True
                    btTestAllComponents.Enabled = True
                    btTestSelectedComp.Enabled = True
                    btStopTest.Enabled = False
                    btMIExport.Enabled = True
                    btMIExport.Enabled = False

                    ' The PCB view's test status is cleared and all components are redrawn, then
                    ' focus moves to that view.
                    fGraphicInterface.clearTestStatus()
                    fGraphicInterface.drawAllComponents()
                    fGraphicInterface.Focus()
                    fGraphicInterface.Select()

                End If
            End If
            ' Both the current index and the first component to test restart at row 0, whether or
            ' not a profile was loaded.
            mIcomponentIndex = 0
            firstComponentToTest = mIcomponentIndex
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
    End Sub

    Private Sub lbHardwareV_Click(sender As Object, e As EventArgs) Handles lbHardwareV.Click

    End Sub

    Private Sub cbMeasurementType_KeyDown(sender As Object, e As KeyEventArgs) Handles cbMeasurementType.KeyDown
    End Sub

    Private Sub btPcbImage_Click(sender As Object, e As EventArgs) Handles btPcbImage.Click
        fGraphicInterface.Focus()
        fGraphicInterface.Select()
    End Sub

    Private Sub chbProfileLock_CheckedChanged(sender As Object, e As EventArgs) Handles chbProfileLock.CheckedChanged
        'Lock Design
        If chbProfileLock.Checked = True Then
            ' Locking sets the PCB view's editMode to 0 and disables profile editing. Unlocking
            ' sets it to 1 and also enables add and previous, which locking does not disable.
            fGraphicInterface.editMode = 0
            btSaveProfile.Enabled = False
            cbMIPrimary.Enabled = False
            txbMIComponent.Enabled = False
            cbMIRUnit.Enabled = False
            cbMIFreq.Enabled = False
            cbMITestVoltage.Enabled = False
            cbMITolerance.Enabled = False
            btDeleteItem.Enabled = False
            txbMIInputR.Enabled = False
            txbMIInputC.Enabled = False
            txbMIInputL.Enabled = False
            cbMIRUnit.Enabled = False
            cbMICUnit.Enabled = False
            cbMILUnit.Enabled = False
            btSaveComponent.Enabled = False
        Else
            fGraphicInterface.editMode = 1
            btSaveProfile.Enabled = True
            cbMIPrimary.Enabled = True
            txbMIComponent.Enabled = True
            txbMIInputR.Enabled = True
            txbMIInputC.Enabled = True
            txbMIInputL.Enabled = True
            cbMIRUnit.Enabled = True
            cbMIFreq.Enabled = True
            cbMITestVoltage.Enabled = True
            cbMITolerance.Enabled = True
            btDeleteItem.Enabled = True
            txbMIInputR.Enabled = True
            txbMIInputC.Enabled = True
            txbMIInputL.Enabled = True
            btSaveComponent.Enabled = True


            btAddComponent.Enabled = True
            btMIPrevComp.Enabled = True
            cbMIRUnit.Enabled = True
            cbMICUnit.Enabled = True
            cbMILUnit.Enabled = True
        End If
    End Sub

    Private Sub tlyMIMeasureSetup_Paint(sender As Object, e As PaintEventArgs) Handles tlyMIMeasureSetup.Paint

    End Sub
    '
    ' Check component setup and save if correct
    '
    Private Sub btSaveComponent_Click(sender As Object, e As EventArgs) Handles btSaveComponent.Click


        ' A reference is always required. The value box checked depends on the primary type:
        ' indices 0 and 3 check R, 1 checks L and 2 checks C. Index 4 is always refused, and any
        ' other index passes without a value check.
        If txbMIComponent.Text = "" Then
            MsgBox("Add component reference")
            Exit Sub
        Else
            Select Case cbMIPrimary.SelectedIndex
                Case 0
                    If txbMIInputR.Text = "" Then
                        MsgBox("Enter component value")
                        Exit Sub
                    End If
                Case 1
                    If txbMIInputL.Text = "" Then
                        MsgBox("Enter component value")
                        Exit Sub
                    End If
                Case 2
                    If txbMIInputC.Text = "" Then
                        MsgBox("Enter component value")
                        Exit Sub
                    End If
                Case 3
                    If txbMIInputR.Text = "" Then
                        MsgBox("Enter component value")
                        Exit Sub
                    End If
                Case 4
                    MsgBox("Enter component value")
                    Exit Sub
            End Select
        End If
        If useVisualProfile = True Then
            ' With a visual profile, the save needs either a freshly drawn outline or a reference
            ' that already exists on the PCB image.
            If Not fGraphicInterface.newOutlineSet AndAlso (fGraphicInterface.FindReference(txbMIComponent.Text) = -1) Then 'Check the component save with image
                MsgBox("Add component outline or test points to PCB image")
                Exit Sub
            End If
            ' The current outline takes the typed reference name. The selection and the
            ' newOutlineSet flag are cleared so that the next component needs its own outline.
            fGraphicInterface.RenameCurrentReference(txbMIComponent.Text)
            fGraphicInterface.clearTestpointsSelection()
            fGraphicInterface.newOutlineSet = False
            fGraphicInterface.drawComponents()
        End If
        ' IsCurrentComponentSaved reads this flag, so it must be set before the component is
        ' written.
        componentSaved = True
        MID_ToSaveComponent(False)
    End Sub

    Private Sub TabControlSettings_MouseUp(sender As Object, e As MouseEventArgs) Handles TabControlSettings.MouseUp
        ' Tab logic runs on MouseUp, not on selection change, whose handler is empty. Tab switches
        ' that do not come from a mouse release skip all of this.
        GUI_Message_timer = 0
        GUI_ScreenBackgroundTout = 0
        'Enable Tabs
        If TabControlSettings.SelectedIndex = 0 Or TabControlSettings.SelectedIndex = 1 Then
            ' prevTabControlIndex is the only record of whether multiple-ID mode (tab 3) was
            ' active. Leaving it asks for confirmation only when the component table has rows, and
            ' Cancel snaps the selection back to tab 3.
            If prevTabControlIndex = 3 Then
                'IF MUTL MODE WAS ACTUAL
                If Not m_mid_dataTable.Rows.Count = 0 Then

                    If MsgBox("Exit MultipleID mode - Unsaved data will be lost", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                        TabControlSettings.SelectedIndex = 3
                        Exit Sub
                    End If
                    autosetMeasureConfigs()
                End If

                'MULT MODE IS HIDED
                fGraphicInterface.Hide()
                useVisualProfile = False
                TabControlSettings.TabPages(0).Enabled = False
                TabControlSettings.TabPages(1).Enabled = False
                creatingMidProfile = False
                ' The multiple-ID, log and sort tables are all emptied, and the grid is rebound to
                ' the log table before Ini(True) reinitialises.
                m_mid_dataTable.Clear()

                m_log_dataTable.Clear()
                m_sort_dataTable.Clear()

                autosetMeasureConfigs()

                cbMeasurementType.Enabled = True

                TabControlSettings.TabPages(3).Enabled = False
                TabControlSettings.TabPages(0).Enabled = True
                TabControlSettings.TabPages(1).Enabled = True
                ComponentGridView.AutoGenerateColumns = True
                ComponentGridView.DataSource = m_log_dataTable
                ComponentGridView.AutoGenerateColumns = False
                ComponentGridView.Update()

                Ini(True)

            End If
            ' Tab 1 is also stored as 0, so prevTabControlIndex only tells tab 3 apart from the
            ' rest.
            prevTabControlIndex = 0
        End If

        'On Click Set MSM Setup Sort valuess
        'Update sort_dataTable
        Dim k As Integer
        ' The R, L and C sort values (indices 0, 1, 2) are read from the device, and each is
        ' scaled down by thousands, with the step count used as the unit combo index. For example,
        ' 4700 becomes 4.7 with index 1. An index beyond the combo's items throws, and the empty
        ' catch then skips the remaining values.
        If TabControlSettings.SelectedIndex = 1 Then
            Try
                k = 0
                If _lcrInterface.GetSortValue(0, m_ref_value) = True Then
                    While (m_ref_value >= 1000)
                        m_ref_value = m_ref_value / 1000
                        k = k + 1
                    End While
                    cbRUnit.SelectedIndex = k
                    txbInputR.Text = Convert.ToString(m_ref_value)
                End If
                k = 0
                If _lcrInterface.GetSortValue(1, m_ref_value) = True Then
                    While (m_ref_value >= 1000)
                        m_ref_value = m_ref_value / 1000
                        k = k + 1
                    End While
                    cbLUnit.SelectedIndex = k
                    txbInputL.Text = Convert.ToString(m_ref_value)
                End If
                k = 0
                If _lcrInterface.GetSortValue(2, m_ref_value) = True Then
                    While (m_ref_value >= 1000)
                        m_ref_value = m_ref_value / 1000
                        k = k + 1
                    End While
                    cbCUnit.SelectedIndex = k
                    txbInputC.Text = Convert.ToString(m_ref_value)
                End If
            Catch ee As Exception
            End Try
        End If

        If TabControlSettings.SelectedIndex = 3 Then
            ' Entering tab 3 from any other tab asks for confirmation, and Cancel returns to tab
            ' 0. Setting SelectedIndex in code is not a mouse release, so this handler does not
            ' re-enter.
            If prevTabControlIndex <> 3 Then
                'DISABLED ALL GUI SORTING
                If MsgBox("Starting MultipleID mode - Unsaved data will be lost", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                    TabControlSettings.SelectedIndex = 0
                    Exit Sub
                End If

                ' Logging and sorting are stopped, and the read timer is turned off before the
                ' grid is rebound to the multiple-ID table. The measure timer is left as it was.
                stopLoggingSorting()
                btStartLogging.Text = "Start Logging"
                readTimer.Enabled = False

                ComponentGridView.AutoGenerateColumns = True
                ComponentGridView.DataSource = m_mid_dataTable
                ComponentGridView.AutoGenerateColumns = False
                btSaveComponent.Enabled = False
                btPcbImage.Enabled = False

                btOpenProfile.Enabled = True

                _lcrInterface.UpdateDisplayLCR()
                DrawScreen(picConfig)
                Invalidate()
                ' DoEvents lets the invalidated form repaint before tab 3 is enabled.
                System.Windows.Forms.Application.DoEvents()
                btOpenProfile.Enabled = True
                TabControlSettings.TabPages(3).Enabled = True

            End If
            prevTabControlIndex = 3
        End If
        If TabControlSettings.SelectedIndex = 2 Then
            ' Selecting tab 2 refreshes the version information each time.
            getVersion()
        End If
    End Sub

    Private Sub HideNextPrevButton()
        btAddComponent.Enabled = False
        btMIPrevComp.Enabled = False
    End Sub

    ''' <summary>
    ''' This sets the pause flag and caption without touching the PCB view's pause button, unlike
    ''' the click handler below.
    ''' </summary>
    Public Sub pauseMITest(v As Boolean)
        If v Then
            btPause.Text = "Resume"
            pauseMITestFlag = True
        Else
            btPause.Text = "Pause"
            pauseMITestFlag = False
        End If
    End Sub


    Private Sub btPause_Click(sender As Object, e As EventArgs) Handles btPause.Click
        ' The caption again acts as the state. The pause flag is toggled, and the PCB view's
        ' button is kept in step only when a visual profile is in use.
        If btPause.Text = "Pause" Then
            btPause.Text = "Resume"
            pauseMITestFlag = True

            If useVisualProfile Then
                fGraphicInterface.setPauseButton(True)
            End If
        Else
            btPause.Text = "Pause"
            pauseMITestFlag = False
            If useVisualProfile Then
                fGraphicInterface.setPauseButton(False)
            End If
        End If
    End Sub

    Private Sub ComponentTestForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    End Sub

    Private Sub ShowNextPrevButton()
        btAddComponent.Enabled = True
        btMIPrevComp.Enabled = True
    End Sub

    Private Sub ComponentGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ComponentGridView.CellContentClick
    End Sub

    Private Sub ComponentGridView_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ComponentGridView.CellMouseClick
        ' The grid selection is reduced to the current row. If there is no current row, the
        ' exception exits before any redraw. Every successful click also saves the profile.
        ComponentGridView.ClearSelection()
        Try
            firstComponentToTest = ComponentGridView.CurrentRow.Index
            ComponentGridView.CurrentRow.Selected = True
            displaySelectedComponentRef()
            mIcomponentIndex = firstComponentToTest
            MIDataviewToSetup()
            SaveCurrentProfile()
        Catch ex As Exception
            Exit Sub
        End Try
        ' If the PCB view finds the reference, only the selected components are drawn; otherwise
        ' all components are redrawn. In both cases focus returns to the view.
        If fGraphicInterface.selectComponentToDisplay(txbMIComponent.Text) = True Then
            fGraphicInterface.drawAllSelectedComponents()
        Else
            fGraphicInterface.drawComponents()
        End If
        fGraphicInterface.Focus()
        fGraphicInterface.Select()

    End Sub

    Private Sub txbInputR_TextChanged(sender As Object, e As EventArgs) Handles txbInputR.TextChanged
    End Sub

    Private Sub cbRUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRUnit.SelectedIndexChanged
    End Sub

    Private Sub Retr()
        ' The measure timer is held off while the display is sent off and then on, with an update
        ' after each step, so no measurement interleaves with the toggle.
        measureTimer.Enabled = False
        _lcrInterface.MSMSetup_SetDisplayOnOff(1)   'OFF
        _lcrInterface.UpdateDisplayLCR()
        _lcrInterface.MSMSetup_SetDisplayOnOff(0)   'ON
        _lcrInterface.UpdateDisplayLCR()
        measureTimer.Enabled = True
    End Sub

    Private Sub btTestDisp_Click(sender As Object, e As EventArgs) Handles btTestDisp.Click
        ' This button only forwards to the interface's MSMSetup_Refr; no GUI state changes here.
        _lcrInterface.MSMSetup_Refr()
    End Sub

    Private Sub TabControlSettings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlSettings.SelectedIndexChanged
    End Sub

    Private Sub lbGUIVersion_Click(sender As Object, e As EventArgs) Handles lbGUIVersion.Click
    End Sub

    Private Function IsCurrentComponentSaved() As Boolean
        ' An empty grid counts as saved without any checks.
        If ComponentGridView.Rows.Count = 0 Then
            Return True
        End If
        If (txbMIComponent.Text = "") Then
            MsgBox("Add component reference")
            Return False
        End If
        ' Unlike btSaveComponent, this checks a value only when the primary index is 0. Each
        ' failed check shows a message and returns False, and only the first failure is reported.
        If (cbMIPrimary.SelectedIndex = 0 AndAlso txbMIInputR.Text = "") Then
            MsgBox("Enter component value")
            Return False
        End If
        If useVisualProfile Then
            If Not fGraphicInterface.newOutlineSet AndAlso (fGraphicInterface.FindReference(txbMIComponent.Text) = -1) Then 'Check the component save with image
                MsgBox("Add component outline or test points to PCB image")
                Return False
            End If
        End If
        ' Even a valid form fails here until btSaveComponent has set componentSaved.
        If Not componentSaved Then
            MsgBox("Save components")
            Return False
        End If
        Return True
    End Function

End Class
