Imports LCR_CIL
Imports System.IO
Imports System.Reflection
Imports System.Drawing.Imaging
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

    ' ***************************************************************************************************************
    ' Setup Tab Handling
    ' ***************************************************************************************************************

    Private Sub cbSpeed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSpeed.SelectedIndexChanged
        Dim updateValue As UInt32

        ' The combo index is zero-based and is used both for the instrument command below and for
        ' choosing the timer interval.
        updateValue = cbSpeed.SelectedIndex

        ' WaitTimerBusy is called before the measurement timer is switched off, so no timed
        ' measurement overlaps the speed command sent below.
        WaitTimerBusy()
        measureTimer.Enabled = False

        ' The instrument's test speed is one-based: index 0 sends 1, index 1 sends 2 and index 2
        ' sends 3, which matches the minus one applied when loadSystemConfigurations reads the
        ' speed back.
        _lcrInterface.MSMSetup_SetTestSpeed(updateValue + 1)

        ' The polling interval follows the chosen speed: index 0 gives 500 ms, index 1 gives 1000
        ' ms and index 2 gives 2000 ms. Any other index leaves the previous interval in place.
        If updateValue = 0 Then
            measureTimer.Interval = 500
        ElseIf updateValue = 1 Then
            measureTimer.Interval = 1000
        ElseIf updateValue = 2 Then
            measureTimer.Interval = 2000
        End If

        ' A 100 ms pause separates the speed command from the first timer tick that can measure
        ' again.
        System.Threading.Thread.Sleep(100)
        measureTimer.Enabled = True

        ' Settings are saved on every speed change. Code that assigns cbSpeed.SelectedIndex, such
        ' as loadSystemConfigurations and autosetSystem, also lands here whenever the index
        ' actually changes, and this re-enables the timer.
        SaveMySettings()
    End Sub

    ''' <summary>
    ''' Reads each setup value from the instrument into its combo box. A successful read colours the
    ''' box with MenuHighlight and selects the value; a failed read leaves WindowText and the
    ''' current selection. One variable, i, is reused for every read.
    ''' </summary>
    Private Sub loadSystemConfigurations()
        Dim i As UInt32

        STARTED = True
        i = 0

        Try
            ' Each getter writes into i and returns a Boolean; i is only used when the call
            ' returns True.
            If Not _lcrInterface.SYSInfo_GetDisplayMode(i) Then
                ' Error
                cbDisplayMode.ForeColor = SystemColors.WindowText
            Else
                cbDisplayMode.ForeColor = SystemColors.MenuHighlight
                ' Assigning SelectedIndex raises that combo's SelectedIndexChanged event when the
                ' index changes, so change handlers run while the configuration loads.
                cbDisplayMode.SelectedIndex = i
            End If

            If Not _lcrInterface.SYSInfo_GetDisplayContrast(i) Then
                ' Error
                cbContrast.ForeColor = SystemColors.WindowText
            Else
                cbContrast.ForeColor = SystemColors.MenuHighlight
                ' The contrast value is offset by 2 from the combo index: a reading of 3 selects
                ' index 1 and a reading of 2 selects index 0. For a reading below 2, the unsigned
                ' subtraction throws, which jumps to the Catch and skips the remaining reads.
                cbContrast.SelectedIndex = i - 2
            End If

            If Not _lcrInterface.SYSInfo_GetSound(i) Then
                ' Error
                cbSound.ForeColor = SystemColors.WindowText
            Else
                cbSound.ForeColor = SystemColors.MenuHighlight
                cbSound.SelectedIndex = i
            End If

            If Not _lcrInterface.SYSInfo_GetTimeout(i) Then
                ' Error
                cbTimeout.ForeColor = SystemColors.WindowText
            Else
                cbTimeout.ForeColor = SystemColors.MenuHighlight
                cbTimeout.SelectedIndex = i
            End If

            ' The speed read here is one-based, the reverse of the plus one in
            ' cbSpeed_SelectedIndexChanged: speed 2 selects index 1.
            If Not _lcrInterface.MSMSetup_GetTestSpeed(i) Then
                ' Error
                cbSpeed.ForeColor = SystemColors.WindowText
            Else
                cbSpeed.ForeColor = SystemColors.MenuHighlight
                ' Selecting a new speed index here runs cbSpeed_SelectedIndexChanged, which sends
                ' the speed back to the instrument, sets the timer interval and saves settings.
                cbSpeed.SelectedIndex = i - 1
            End If
        Catch ex As Exception
            ' An exception ends the sequence at the failing read; combos already updated keep
            ' their new values.
            MyMsg(ex.Message)
        End Try

        STARTED = True
    End Sub

    ''' <summary>
    ''' The timer is off while autosetSystem runs. If the speed index changes,
    ''' cbSpeed_SelectedIndexChanged switches it back on partway through.
    ''' </summary>
    Private Sub btSystemAutoset_Click(sender As Object, e As EventArgs) Handles btSystemAutoset.Click
        ' Autoset system ready for production - nothing to save

        ' Make not measurements when updating LCD
        measureTimer.Enabled = False

        ' Autoset system
        autosetSystem()

        ' Resume measurements
        measureTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Applies fixed production defaults by setting combo indexes and switching the display on. For
    ''' the speed, the instrument is only told of the change through cbSpeed_SelectedIndexChanged,
    ''' and only when the index actually changes.
    ''' </summary>
    Private Sub autosetSystem()
        ' Set display mode to Primary\Secondary
        cbDisplayMode.SelectedIndex = 0

        ' Contrast Low (3)
        cbContrast.SelectedIndex = 2

        ' Set sound quiet (1)
        cbSound.SelectedIndex = 1

        ' Set timeout to 1 minute (1)
        cbTimeout.SelectedIndex = 1

        ' Set test speed to fast (2)
        cbSpeed.SelectedIndex = 1
        ' The interval is set directly as well, because no change event fires when index 1 is
        ' already selected. The value matches the 1000 ms that the speed handler uses for index 1.
        measureTimer.Interval = 1000

        ' Turn display on
        _lcrInterface.MSMSetup_SetDisplayOnOff(0)

    End Sub

    ''' <summary>
    ''' Runs open-circuit self-calibration in stages written to CAL_CONFIG_SELFCAL: first
    ''' CALCF_OPEN_TIPS, then a user prompt, then CALCF_OPEN_START, a 5 s wait and a result check.
    ''' Any stage whose GUI_UpdateCal returns False abandons the procedure with the measurement
    ''' timer back on.
    ''' </summary>
    Private Sub btOpenCalibration_Click(sender As Object, e As EventArgs) Handles btOpenCalibration.Click
        _lcrInterface.UpdateDisplayLCR()
        System.Threading.Thread.Sleep(200)
        _lcrInterface.UpdateDisplayLCR()
        System.Threading.Thread.Sleep(200)

        ' Measurements stay off from here until the procedure ends, on every exit path.
        measureTimer.Enabled = False

        ' Each stage stores the calibration flag, sets MSM_SETUP_STATE to 2 and then calls
        ' GUI_UpdateCal, whose Boolean decides whether to continue.
        _lcrInterface.SetCalConfig(CAL_CONFIG_SELFCAL, CALCF_OPEN_TIPS)
        _lcrInterface.SetMeasurementSetup(MSM_SETUP_STATE, 2)
        If Not _lcrInterface.GUI_UpdateCal() Then
            measureTimer.Enabled = True
            Exit Sub
        End If
        ' The message box blocks until the user confirms, so CALCF_OPEN_START is only written
        ' after the probes have been opened.
        MsgBox("Open LCR-Pro1 probes and press OK")
        _lcrInterface.SetCalConfig(CAL_CONFIG_SELFCAL, CALCF_OPEN_START)
        _lcrInterface.SetMeasurementSetup(MSM_SETUP_STATE, 2)
        If Not _lcrInterface.GUI_UpdateCal() Then
            measureTimer.Enabled = True
            Exit Sub
        End If

        ' The message is drawn before the sleep so it stays on screen while the UI thread is
        ' blocked for 5 seconds.
        GUI_Message = "Calibrating..."
        GUI_Message_timer = 1
        DrawScreen(picConfig)
        Call System.Threading.Thread.Sleep(5000)

        _lcrInterface.LCR_UpdateCal()

        ' Only CALCF_OPEN_PASS counts as success; every other flag value, including one still at
        ' CALCF_OPEN_START, is shown as FAIL.
        If _lcrInterface.GetCalConfig(CAL_CONFIG_SELFCAL) = CALCF_OPEN_PASS Then
            GUI_Message = "Open calibration - PASS"
            GUI_Message_timer = 4
        Else
            GUI_Message = "Open calibration - FAIL"
            GUI_Message_timer = 4
        End If

        DrawScreen(picConfig)
        measureTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Short-circuit calibration follows the same staged sequence as btOpenCalibration_Click, but
    ''' uses the SHORT flags and asks the user to close the probes.
    ''' </summary>
    Private Sub btShortCalibration_Click(sender As Object, e As EventArgs) Handles btShortCalibration.Click
        _lcrInterface.UpdateDisplayLCR()
        System.Threading.Thread.Sleep(200)
        _lcrInterface.UpdateDisplayLCR()
        System.Threading.Thread.Sleep(200)

        measureTimer.Enabled = False
        _lcrInterface.SetCalConfig(CAL_CONFIG_SELFCAL, CALCF_SHORT_TIPS)
        _lcrInterface.SetMeasurementSetup(MSM_SETUP_STATE, 2)
        If Not _lcrInterface.GUI_UpdateCal() Then
            measureTimer.Enabled = True
            Exit Sub
        End If
        ' The user must close the probes before CALCF_SHORT_START is written; the blocking message
        ' box enforces that order.
        MsgBox("Close LCR-Pro1 probes and press OK")
        _lcrInterface.SetCalConfig(CAL_CONFIG_SELFCAL, CALCF_SHORT_START)
        _lcrInterface.SetMeasurementSetup(MSM_SETUP_STATE, 2)
        If Not _lcrInterface.GUI_UpdateCal() Then
            measureTimer.Enabled = True
            Exit Sub
        End If

        GUI_Message = "Calibrating..."
        GUI_Message_timer = 1
        DrawScreen(picConfig)
        Call System.Threading.Thread.Sleep(5000)

        _lcrInterface.LCR_UpdateCal()

        ' Only CALCF_SHORT_PASS is reported as a pass; any other value read after LCR_UpdateCal is
        ' shown as FAIL.
        If _lcrInterface.GetCalConfig(CAL_CONFIG_SELFCAL) = CALCF_SHORT_PASS Then
            GUI_Message = "Short calibration - PASS"
            GUI_Message_timer = 4
        Else
            GUI_Message = "Short calibration - FAIL"
            GUI_Message_timer = 4
        End If

        DrawScreen(picConfig)
        measureTimer.Enabled = True
    End Sub
    ' measurement setup tab handling
    ' save setup for the selected component 
    Private Sub btSaveItem_Click(sender As Object, e As EventArgs)
        ' For the selected primary type, if its value box is empty, the user is prompted for a
        ' value. Convert.ToSingle throws on an empty or non-numeric entry, including a cancelled
        ' InputBox, and the Catch then reports it.
        Try
            If cbMIPrimary.SelectedIndex = 0 And txbMIInputR.Text = "" Then
                txbMIInputR.Text = InputBox("Enter resistor value in Ω", "Multiply Component Identification Config")
                Dim v = Convert.ToSingle(txbMIInputR.Text)
                ' For R and impedance, the unit index is set only after the conversion succeeds.
                ' For L and C below, the unit is set before the conversion, so it changes even
                ' when the entry is rejected.
                cbMIRUnit.SelectedIndex = 1
            End If
            If cbMIPrimary.SelectedIndex = 1 And txbMIInputL.Text = "" Then
                txbMIInputL.Text = InputBox("Enter inductance value in uH", "Multiply Component Identification Config")
                cbMILUnit.SelectedIndex = 1
                Dim d = System.Convert.ToSingle(txbMIInputL.Text)
            End If
            If cbMIPrimary.SelectedIndex = 2 And txbMIInputC.Text = "" Then
                txbMIInputC.Text = InputBox("Enter capacitance value in nF", "Multiply Component Identification Config")
                cbMICUnit.SelectedIndex = 1
                Dim d = System.Convert.ToSingle(txbMIInputC.Text)
            End If
            If cbMIPrimary.SelectedIndex = 4 And txbMIInputR.Text = "" Then
                txbMIInputR.Text = InputBox("Enter impedance module value in Ω", "Multiply Component Identification Config")
                Dim v = Convert.ToSingle(txbMIInputR.Text)
                cbMIRUnit.SelectedIndex = 1
            End If
            ' update dataview
            ComponentGridView.DataSource = m_mid_dataTable
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Exports the component table to CSV. It works on a copy, so the grid's bound table keeps its
    ''' original column headers.
    ''' </summary>
    Private Sub btMIExport_Click(sender As Object, e As EventArgs) Handles btMIExport.Click

        GUI_Message_timer = 0
        GUI_ScreenBackgroundTout = 0

        ' An empty table stops here, before any file dialog is shown.
        If m_mid_dataTable.Rows.Count < 1 Then
            MsgBox("No data to export.")
            Return
        End If

        Try
            Dim fileBrowser As New SaveFileDialog
            fileBrowser.Title = "Save to excel files"
            fileBrowser.Filter = "Excel compatible files|*.csv"
            fileBrowser.DefaultExt = "csv"
            fileBrowser.FilterIndex = 1

            If fileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Contains matches ".csv" anywhere in the path, so a name without it gets the
                ' extension appended: "results" becomes "results.csv".
                If fileBrowser.FileName.Contains(".csv") Then
                    ' good file type
                Else
                    ' incorrect file type
                    fileBrowser.FileName = fileBrowser.FileName & ".csv"
                End If

                ' before exporting, change some colum header names...
                temp_dataTable = m_mid_dataTable.Copy()
                ' Columns are renamed by position, so this depends on the order in initDataViewMI:
                ' index 9 "Toler.(%)" becomes "Tolerance" and index 14 "Diff(%)" becomes
                ' "Difference". Reordering the columns there shifts these renames.
                temp_dataTable.Columns(2).ColumnName = "Ref.R(oHm)"
                temp_dataTable.Columns(8).ColumnName = "Ref.Volt."
                temp_dataTable.Columns(9).ColumnName = "Tolerance"
                temp_dataTable.Columns(10).ColumnName = "R(oHm)"
                temp_dataTable.Columns(11).ColumnName = "L(uH)"
                temp_dataTable.Columns(12).ColumnName = "C(nF)"
                temp_dataTable.Columns(13).ColumnName = "Z(oHm)"
                temp_dataTable.Columns(14).ColumnName = "Difference"

                ' Any existing file at the chosen path is deleted before DataTable2CSV writes the
                ' new one.
                If My.Computer.FileSystem.FileExists(fileBrowser.FileName) Then
                    My.Computer.FileSystem.DeleteFile(fileBrowser.FileName)
                End If

                Call DataTable2CSV(temp_dataTable, fileBrowser.FileName)
                MsgBox("Test results has been saved")
            Else
                MsgBox("Test results has not been saved")
            End If


        Catch ex As Exception
            ' This Catch covers the dialog, the header renames and the file write alike.
            MsgBox("Fail to save data")
            MyMsg(ex.Message)
        End Try

    End Sub

    Private Sub cboxMIConfigs_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Loads a saved profile: it confirms discarding unsaved work, resets the instrument to LCR
    ''' measurement, clears the table, then deserializes a DataTable from the chosen .prf file. A
    ''' .jpg and a .bin beside it, if present, turn on the visual profile. A loaded profile is
    ''' locked against editing.
    ''' </summary>
    Private Sub btOpenProfile_Click(sender As Object, e As EventArgs) Handles btOpenProfile.Click
        ' import MI settings

        If creatingMidProfile Then
            ' Answering No leaves the current profile and instrument untouched; Yes discards the
            ' unsaved profile.
            If MessageBox.Show("Unsaved data from current profile will be lost", "Warning", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Return
            End If
        End If
        mIcomponentIndex = 0
        firstComponentToTest = mIcomponentIndex
        creatingMidProfile = False

        GUI_PassValue = ""
        ' Timers are paused while the measurement type is switched to LCR and the GUI is
        ' synchronised, then resumed.
        EnableTimers(False)
        _lcrInterface.MSMSetup_SetMeasurementType(MSMS_MEASUREMENT_TYPE_LCR)
        _lcrInterface.GUI_SyncWith_LCR()
        _lcrInterface.UpdateDisplayLCR()
        _lcrInterface.GUI_SyncWith_LCR()

        EnableTimers(True)
        GUI_PassValue = ""
        ' The table is cleared before the dialog opens, so cancelling leaves an empty table. The
        ' second Try then fails to select row 0, and its Catch reports that.
        m_mid_dataTable.Clear()
        doUpdateDataView = False
        GUI_PassValue = ""

        ' OK, the IL device is now in MID mode... read the setups and add it to components list
        mIcomponentIndex = 0
        MIDataviewToSetup()
        Try
            Dim fileBrowser As New OpenFileDialog

            fileBrowser.Title = "Open Profile"
            fileBrowser.Filter = "Test Profile Files|*.prf"
            fileBrowser.FilterIndex = 1
            fileBrowser.Multiselect = False
            If fileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If File.Exists(fileBrowser.FileName) Then
                    currentProfileFileName = fileBrowser.FileName
                    Using fileStream As Stream = File.OpenRead(fileBrowser.FileName)
                        Dim deserializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                        deserializer.Binder = New ProfileBinder()
                        Dim nameArray() As String
                        ' The status label shows only the last path segment:
                        ' "C:\LCR_DATA\board.prf" shows "board.prf".
                        nameArray = fileBrowser.FileName.Split("\")
                        lbStatus.Text = nameArray(nameArray.Length - 1)
                        ' ProfileBinder limits what the stream may contain. Any other type throws
                        ' SerializationException, which is reported by the Catch with "Can't open
                        ' profile:".
                        m_mid_dataTable = DirectCast(deserializer.Deserialize(fileStream), DataTable)
                        fileStream.Close()
                    End Using
                    ' Columns are generated from the loaded table while binding. Turning
                    ' AutoGenerateColumns off afterwards stops later rebinds from adding columns.
                    ComponentGridView.AutoGenerateColumns = True
                    ComponentGridView.DataSource = m_mid_dataTable
                    ComponentGridView.AutoGenerateColumns = False
                    ' now try to load the pcb immage file
                    Dim pcbFile As String
                    ' Companion files share the profile's name: "board.prf" looks for "board.jpg"
                    ' and reads test points from "board.bin". Replace changes every ".prf" in the
                    ' path, not only the extension. The .bin is only read when the .jpg exists.
                    pcbFile = fileBrowser.FileName.Replace(".prf", ".jpg")
                    If File.Exists(pcbFile) Then
                        fGraphicInterface.LoadPCBImageTemplate(pcbFile)
                        fGraphicInterface.Show()
                        pcbFile = fileBrowser.FileName.Replace(".prf", ".bin")
                        fGraphicInterface.loadTestPoints(pcbFile)
                        useVisualProfile = True
                        btPcbImage.Enabled = True
                    Else
                        fGraphicInterface.Hide()
                        useVisualProfile = False
                        btPcbImage.Enabled = True
                    End If
                    ' A profile that has rows opens locked: the editing controls are disabled,
                    ' chbProfileLock is checked and editMode is set to 0. Testing, export and
                    ' result clearing stay available.
                    If ComponentGridView.Rows.Count > 0 Then
                        mIcomponentIndex = 0
                        ComponentGridView.Rows(mIcomponentIndex).Selected = True
                        btAddComponent.Enabled = True
                        btMIPrevComp.Enabled = True
                        btDeleteItem.Enabled = True
                        btTestAllComponents.Enabled = True
                        btTestSelectedComp.Enabled = True
                        btStopTest.Enabled = False
                        btMIExport.Enabled = True
                        btClearTestResults.Enabled = True
                        btSaveProfile.Enabled = False
                        cbMIPrimary.Enabled = False
                        txbMIComponent.Enabled = False
                        txbMIInputR.Enabled = False
                        cbMIRUnit.Enabled = False
                        cbMIFreq.Enabled = False
                        cbMITestVoltage.Enabled = False
                        cbMITolerance.Enabled = False
                        btDeleteItem.Enabled = False
                        MIDataviewToSetup()
                        ' initialRawCount records the row count as loaded; btSaveProfile_Click
                        ' resets it when saving.
                        initialRawCount = ComponentGridView.RowCount
                        chbProfileLock.Checked = True
                        btSaveComponent.Enabled = False
                        fGraphicInterface.editMode = 0

                        btSaveProfile.Enabled = False
                        cbMIPrimary.Enabled = False
                        txbMIComponent.Enabled = False
                        cbMIRUnit.Enabled = False
                        cbMIFreq.Enabled = False
                        cbMITestVoltage.Enabled = False
                        cbMITolerance.Enabled = False
                        btDeleteItem.Enabled = False
                    End If
                End If

            End If
        Catch ex As Exception
            MyMsg(ex.Message)
            MsgBox("Can't open profile:")
        End Try


        ' This block runs even when the dialog was cancelled. It selects the first row and, for a
        ' visual profile, highlights the component named in txbMIComponent, or draws all
        ' components when that name isn't found.
        Try
            ' Select the first component in the list
            mIcomponentIndex = 0
            ComponentGridView.Rows(mIcomponentIndex).Selected = True
            If useVisualProfile Then
                If fGraphicInterface.selectComponentToDisplay(txbMIComponent.Text) Then
                    fGraphicInterface.drawAllSelectedComponents()
                Else
                    fGraphicInterface.drawComponents()
                End If
                fGraphicInterface.Focus()
                fGraphicInterface.Select()
            End If

            componentSaved = True
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
        displaySelectedComponentRef()


    End Sub

    ''' <summary>
    ''' Saving is refused until IsCurrentComponentSaved returns True. With a visual profile,
    ''' selected test points are renamed to the current component before the file is written.
    ''' </summary>
    Private Sub btSaveProfile_Click(sender As Object, e As EventArgs) Handles btSaveProfile.Click
        ' start save procedure.
        If Not IsCurrentComponentSaved() Then
            Exit Sub
        End If
        initialRawCount = ComponentGridView.Rows.Count
        ' Failures while renaming test points are swallowed, so they never stop the save that
        ' follows.
        Try
            If useVisualProfile Then
                If fGraphicInterface.isTestpointsSelected() Then
                    fGraphicInterface.RenameCurrentReference(txbMIComponent.Text)
                    fGraphicInterface.clearTestpointsSelection()
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            Dim outputFolder As String
            ' The default folder is created if missing so the dialog can start in it.
            outputFolder = "C:\LCR_DATA"
            If Not Directory.Exists(outputFolder) Then
                Directory.CreateDirectory(outputFolder)
            End If

            Dim fileBrowser As New SaveFileDialog

            fileBrowser.InitialDirectory = outputFolder
            fileBrowser.Title = "Save Profile"
            fileBrowser.Filter = "Test Profile Files|*.prf"
            fileBrowser.FilterIndex = 1
            If fileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
                currentProfileFileName = fileBrowser.FileName
                ' File.Create overwrites an existing profile of the same name.
                Using fileStream As Stream = File.Create(fileBrowser.FileName)
                    Dim serializer As BinaryFormatter = New BinaryFormatter
                    serializer.Serialize(fileStream, m_mid_dataTable)
                    fileStream.Close()
                End Using
                ' also save pcb inmage if exists
                Dim pcbFile As String
                pcbFile = fileBrowser.FileName.Replace(".prf", ".jpg")
                ' A visual profile writes the image and test points beside the .prf. Otherwise an
                ' old .jpg of the same name is deleted, because btOpenProfile_Click treats an
                ' existing .jpg as marking a visual profile.
                If useVisualProfile Then
                    ' save pcb immage template
                    fGraphicInterface.SavePCBImageTemplate(pcbFile)
                    ' save test points
                    pcbFile = fileBrowser.FileName.Replace(".prf", ".bin")
                    fGraphicInterface.saveTestPoints(pcbFile)
                Else
                    If File.Exists(pcbFile) Then
                        My.Computer.FileSystem.DeleteFile(pcbFile)
                    End If
                End If
                ' creatingMidProfile is cleared only after a confirmed save; cancelling keeps the
                ' unsaved-data warning in btOpenProfile_Click active.
                creatingMidProfile = False
            End If
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the table to a fixed file with no dialog, overwriting it each time;
    ''' btDeleteItem_Click calls it after removing a row. No image or test-point file is written
    ''' here.
    ''' </summary>
    Private Sub SaveCurrentProfile()
        Try
            ' start save procedure.
            Dim outputFolder As String
            outputFolder = "C:\LCR_DATA"
            If Not Directory.Exists(outputFolder) Then
                Directory.CreateDirectory(outputFolder)
            End If
            Using fileStream As Stream = File.Create("C:\LCR_DATA\CurrentProfile.prf")
                Dim serializer As BinaryFormatter = New BinaryFormatter
                ' From here on currentProfileFileName points at the fixed file rather than any
                ' profile chosen by the user.
                currentProfileFileName = "C:\LCR_DATA\CurrentProfile.prf"
                serializer.Serialize(fileStream, m_mid_dataTable)
                fileStream.Close()
            End Using
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reads back the fixed file written by SaveCurrentProfile. Unlike btOpenProfile_Click, it
    ''' leaves the profile unlocked with the editing controls enabled. If the file is missing, only
    ''' the folder check runs.
    ''' </summary>
    Private Sub LoadCurrentProfile()
        Try
            Dim outputFolder As String
            outputFolder = "C:\LCR_DATA"
            If Not Directory.Exists(outputFolder) Then
                Directory.CreateDirectory(outputFolder)
            End If
            If File.Exists("C:\LCR_DATA\CurrentProfile.prf") Then
                currentProfileFileName = "C:\LCR_DATA\CurrentProfile.prf"
                Using fileStream As Stream = File.OpenRead("C:\LCR_DATA\CurrentProfile.prf")
                    Dim deserializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                    ' The same ProfileBinder type restriction applies as for profiles opened
                    ' through the dialog.
                    deserializer.Binder = New ProfileBinder()
                    m_mid_dataTable = DirectCast(deserializer.Deserialize(fileStream), DataTable)
                    fileStream.Close()
                End Using
                ComponentGridView.DataSource = m_mid_dataTable
                If ComponentGridView.Rows.Count > 0 Then
                    mIcomponentIndex = 0
                    ComponentGridView.Rows(mIcomponentIndex).Selected = True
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
                    btClearTestResults.Enabled = True
                End If
            End If
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try
    End Sub

    ' Only the types that make up a profile file (a DataTable) may be read back; anything else
    ' throws.
    Private Class ProfileBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Matching uses only the full type name; assemblyName is not consulted.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            Select Case typeName
                Case GetType(DataTable).FullName
                    Return GetType(DataTable)
                Case GetType(Version).FullName
                    Return GetType(Version)
            End Select
            Throw New System.Runtime.Serialization.SerializationException("Unexpected type in profile file: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Removes the selected component from the table and, for a visual profile, its reference on
    ''' the PCB view. A locked profile returns at once. Deleting the last row resets the editor to
    ''' blank defaults.
    ''' </summary>
    Private Sub btDeleteItem_Click(sender As Object, e As EventArgs) Handles btDeleteItem.Click
        ' if datalog profile is locedd then it can not be deleted
        If chbProfileLock.Checked Then
            Return
        End If
        Try
            If useVisualProfile And txbMIComponent.Text <> "" Then
                fGraphicInterface.removeComponentReference(txbMIComponent.Text)
                fGraphicInterface.drawAllSelectedComponents()
                fGraphicInterface.Focus()
                fGraphicInterface.Select()
            End If
            GUI_PassValue = ""
            ' An index past the end is clamped: index 5 with 3 rows becomes 2. With an empty grid
            ' the clamp gives -1, and the method exits before removing anything.
            If mIcomponentIndex > ComponentGridView.Rows.Count - 1 Then mIcomponentIndex = ComponentGridView.Rows.Count - 1
            If (mIcomponentIndex > ComponentGridView.Rows.Count - 1) And mIcomponentIndex > 0 Then
                mIcomponentIndex -= 1
            ElseIf mIcomponentIndex = -1 Then
                Exit Sub
            End If

            displaySelectedComponentRef()

            ' The grid is bound to m_mid_dataTable, so the row count checked below reflects this
            ' removal.
            m_mid_dataTable.Rows.RemoveAt(mIcomponentIndex)
            ' Selection moves back one row after a delete: removing row 2 selects row 1, while
            ' removing row 0 keeps index 0, now the next component.
            If mIcomponentIndex > 0 Then mIcomponentIndex -= 1
            firstComponentToTest = mIcomponentIndex
            ' When no rows remain, the index becomes -1, the editing and test controls are
            ' disabled, Add stays enabled, the fields are cleared and tolerance goes to index 3.
            ' The method returns here without calling SaveCurrentProfile.
            If ComponentGridView.Rows.Count = 0 Then
                mIcomponentIndex = -1
                btSaveProfile.Enabled = False
                cbMIPrimary.Enabled = False
                txbMIComponent.Enabled = False
                txbMIInputR.Enabled = False
                cbMIRUnit.Enabled = False
                cbMIFreq.Enabled = False
                cbMITestVoltage.Enabled = False
                cbMITolerance.Enabled = False
                btAddComponent.Enabled = True
                btMIPrevComp.Enabled = False
                btDeleteItem.Enabled = False
                btTestAllComponents.Enabled = False
                btTestSelectedComp.Enabled = False
                btStopTest.Enabled = True
                btMIExport.Enabled = False
                btClearTestResults.Enabled = False
                btStopTest.Enabled = False

                txbMIComponent.Text = ""
                txbMIInputR.Text = ""
                txbMIInputL.Text = ""
                txbMIInputC.Text = ""

                cbMIRUnit.SelectedIndex = 0
                cbMILUnit.SelectedIndex = 0
                cbMICUnit.SelectedIndex = 0
                cbMIFreq.SelectedIndex = 0
                cbMITestVoltage.SelectedIndex = 0
                cbMITolerance.SelectedIndex = 3

                Exit Sub
            End If
            ComponentGridView.Rows(mIcomponentIndex).Selected = True
            MIDataviewToSetup()
            ' After a delete that leaves rows, the table is saved to the fixed current-profile
            ' file.
            SaveCurrentProfile()
            MID_ToSaveComponent(False)
            componentSaved = True
        Catch ex As Exception

            MyMsg(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the component type clears all entry fields and shows only the value box and unit
    ''' combo for that type: index 0 and 3 show R, 1 shows L and 2 shows C. MISetupToDataview runs
    ''' both before and after the visibility changes.
    ''' </summary>
    Private Sub cbMIPrimary_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMIPrimary.SelectedIndexChanged

        Try
            txbMIComponent.Text = ""
            txbMIInputR.Text = ""
            cbMIRUnit.SelectedIndex = 0
            txbMIInputL.Text = ""
            txbMIInputC.Text = ""
            ' Setting cbMIFreq.SelectedIndex to 0 also runs cbMIFreq_SelectedIndexChanged when the
            ' index changes, which calls MISetupToDataview again.
            cbMIFreq.SelectedIndex = 0
            cbMITestVoltage.SelectedIndex = 0

            txbMIInputR.Enabled = True
            txbMIInputC.Enabled = True
            txbMIInputL.Enabled = True

            MISetupToDataview()

            If cbMIPrimary.SelectedIndex = 0 Then
                txbMIInputL.Text = ""
                txbMIInputC.Text = ""
                txbMIInputR.Visible = True
                txbMIInputL.Visible = False
                txbMIInputC.Visible = False
                cbMIRUnit.Visible = True
                cbMILUnit.Visible = False
                cbMICUnit.Visible = False

            ElseIf cbMIPrimary.SelectedIndex = 1 Then
                txbMIInputR.Text = ""
                txbMIInputC.Text = ""
                txbMIInputR.Visible = False
                txbMIInputL.Visible = True
                txbMIInputC.Visible = False
                cbMIRUnit.Visible = False
                cbMILUnit.Visible = True
                cbMICUnit.Visible = False

            ElseIf cbMIPrimary.SelectedIndex = 2 Then
                txbMIInputR.Text = ""
                txbMIInputL.Text = ""
                txbMIInputR.Visible = False
                txbMIInputL.Visible = False
                txbMIInputC.Visible = True
                cbMIRUnit.Visible = False
                cbMILUnit.Visible = False
                cbMICUnit.Visible = True
            ElseIf cbMIPrimary.SelectedIndex = 3 Then
                txbMIInputL.Text = ""
                txbMIInputC.Text = ""
                txbMIInputR.Visible = True
                txbMIInputL.Visible = False
                txbMIInputC.Visible = False
                cbMIRUnit.Visible = True
                cbMILUnit.Visible = False
                cbMICUnit.Visible = False

            End If
            MISetupToDataview()
        Catch ex As Exception
            MyMsg(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Each frequency change is pushed into the table through MISetupToDataview.
    ''' </summary>
    Private Sub cbMIFreq_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMIFreq.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    ''' <summary>
    ''' Each tolerance change is pushed into the table the same way.
    ''' </summary>
    Private Sub cbMITolerance_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMITolerance.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    Private Sub txbStatus_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub tlySystemSetup_Paint(sender As Object, e As PaintEventArgs) Handles tlySystemSetup.Paint

    End Sub

    ''' <summary>
    ''' The button text holds the display state: "Turn Display On" means the display is off. The
    ''' text and the measurement timer only change when the instrument command returns True, so the
    ''' timer runs only while the display is on.
    ''' </summary>
    Private Sub btDisplayOnOff_Click(sender As Object, e As EventArgs) Handles btDisplayOnOff.Click
        If btDisplayOnOff.Text = "Turn Display On" Then
            If _lcrInterface.MSMSetup_SetDisplayOnOff(0) Then
                _lcrInterface.UpdateDisplayLCR()
                btDisplayOnOff.Text = "Turn Display Off"
                measureTimer.Enabled = True
            End If
        Else
            If _lcrInterface.MSMSetup_SetDisplayOnOff(1) Then
                _lcrInterface.UpdateDisplayLCR()
                btDisplayOnOff.Text = "Turn Display On"
                measureTimer.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click anywhere on the form's surface fetches a primary and secondary value and redraws
    ''' picConfig.
    ''' </summary>
    Private Sub ComponentTestForm_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        _lcrInterface.GetPrimaryAndSecondaryValue2()
        DrawScreen(picConfig)
        Return
    End Sub

    Private Sub TabControlSettings_Validated(sender As Object, e As EventArgs) Handles TabControlSettings.Validated

    End Sub

    Private Sub TabControlSettings_KeyDown(sender As Object, e As KeyEventArgs) Handles TabControlSettings.KeyDown

    End Sub
    Private Sub MID_Update(inx As Integer)
    End Sub

    ''' <summary>
    ''' Defines the column order that other code relies on by index: 0 Pass/Fail through 15 Time,
    ''' with reference and measured values as Single and tolerance and difference as String. Calling
    ''' it again on the same table throws DuplicateNameException, because each column name is added
    ''' again.
    ''' </summary>
    Private Sub initDataViewMI()
        m_mid_dataTable.Columns.Add("Pass/Fail", GetType(String))
        m_mid_dataTable.Columns.Add("Comp.Des.", GetType(String))
        m_mid_dataTable.Columns.Add("Ref.R(oHm)", GetType(Single))
        m_mid_dataTable.Columns.Add("Ref.L(uH)", GetType(Single))
        m_mid_dataTable.Columns.Add("Ref.C(nF)", GetType(Single))
        m_mid_dataTable.Columns.Add("Ref.Z(oHm)", GetType(Single))
        m_mid_dataTable.Columns.Add("Ref.Mode", GetType(String))
        m_mid_dataTable.Columns.Add("Ref.Freq", GetType(String))
        m_mid_dataTable.Columns.Add("Ref.Volt.", GetType(String))
        m_mid_dataTable.Columns.Add("Toler.(%)", GetType(String))
        m_mid_dataTable.Columns.Add("R(oHm)", GetType(Single))
        m_mid_dataTable.Columns.Add("L(uH)", GetType(Single))
        m_mid_dataTable.Columns.Add("C(nF)", GetType(Single))
        m_mid_dataTable.Columns.Add("Z(oHm)", GetType(Single))
        m_mid_dataTable.Columns.Add("Diff(%)", GetType(String))
        m_mid_dataTable.Columns.Add("Time", GetType(String))
    End Sub

End Class
