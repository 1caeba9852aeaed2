' Keeps the component table of a measurement profile in step with the editing controls, the LCR
' meter and the graphic view. m_mid_dataTable holds one row per component, and mIcomponentIndex
' picks the row that MIDataviewToSetup copies into the controls and that MISetupToDataview writes
' back when a value, unit or voltage control changes. doUpdateDataView gates that write-back: code
' that fills controls itself clears it first, and mouse clicks on the controls set it again, so
' changes made by code do not overwrite the current row. New rows come from AddBlankComponent
' through MID_ADD, and MID stores a meter reading in the row named by its index.
Imports System.IO

Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes one reading for row inx. It loads the row's designator, frequency, mode and voltage
    ''' into the shared m_ref_* fields and asks _lcrInterface.GetSortValues for the measured values.
    ''' On success it stores the filtered value in the reference column chosen by the mode.
    ''' m_ref_value and m_ref_unit are passed with their current field values; they are not read
    ''' from the row here.
    ''' </summary>
    Private Sub MID(inx As Integer)
        Try
            Dim res As Boolean

            ' Reset at the start of each reading, so values left from the previous row are not
            ' what gets written for this one.
            _resistance = Nothing
            _inductance = Nothing
            _capacitance = Nothing
            _impedance = Nothing

            ' Column indexes follow the row layout built in MID_ADD: 1 designator, 6 mode, 7
            ' frequency, 8 voltage.
            m_ref_designator = m_mid_dataTable.Rows(inx).Field(Of String)(1)
            m_ref_freq = m_mid_dataTable.Rows(inx).Field(Of String)(7)
            m_ref_mode = m_mid_dataTable.Rows(inx).Field(Of String)(6)
            m_ref_voltage = m_mid_dataTable.Rows(inx).Field(Of String)(8)
            m_unit = Nothing
            m_passed = Nothing

            ' The first argument is the measurement type combo's index, and the tolerance and
            ' threshold come from getTolerance and getConTh at the time of the call.
            res = _lcrInterface.GetSortValues(cbMeasurementType.SelectedIndex,
                                        m_ref_value,
                                        m_ref_unit, getTolerance(), getConTh(),
                                        m_freq,
                                        _circuitMode,
                                        _resistance,
                                        _inductance,
                                        _capacitance,
                                        _seriesResistance,
                                        _parallelResistance,
                                            _dissipation,
                                            _qualityFactor,
                                            m_theta,
                                        m_value,
                                        m_unit,
                                        m_passed)

            ' Both branches shift the two-sample history: value1 takes the old value2 and value2
            ' takes the new m_value. A failed read therefore also moves the history. Only a
            ' success that filter accepts, judged after the shift, changes the table.
            If res = True Then
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
                If filter(m_value) = True Then
                    ' Mode R, L, C or Z selects column 2, 3, 4 or 5; any other mode text writes
                    ' nothing.
                    If m_ref_mode = "R" Then
                        m_mid_dataTable.Rows(inx).SetField(2, _resistance)
                    ElseIf m_ref_mode = "L" Then
                        m_mid_dataTable.Rows(inx).SetField(3, _inductance)
                    ElseIf m_ref_mode = "C" Then
                        m_mid_dataTable.Rows(inx).SetField(4, _capacitance)
                    ElseIf m_ref_mode = "Z" Then
                        m_mid_dataTable.Rows(inx).SetField(5, _impedance)
                    End If
                End If
            Else
                m_filter_value1 = m_filter_value2
                m_filter_value2 = m_value
            End If
        Catch ex As Exception
            ' Any failure, such as inx past the last row, ends in a message box; fields assigned
            ' before the failure keep their new values.
            MsgBox("XXX Exception when Mci" + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Appends one component row and scrolls the grid to it. The four reference values start at 0
    ''' and the measured columns at Nothing. The voltage is taken from cbMITestVoltage.Text rather
    ''' than from a parameter.
    ''' </summary>
    Private Sub MID_ADD(ref_des As String, ref_mode As String, ref_fq As String, ref_tol As String, ref_val As Single)
        Try
            _resistance = Nothing
            _inductance = Nothing
            _capacitance = Nothing
            _impedance = Nothing

            m_ref_designator = ref_des
            m_ref_freq = ref_fq
            m_ref_voltage = cbMITestVoltage.Text
            m_ref_mode = ref_mode
            m_ref_value_R = 0
            m_ref_value_L = 0
            m_ref_value_C = 0
            m_ref_value_Z = 0

            m_ref_tol = ref_tol

            m_unit = Nothing
            m_passed = Nothing
            m_ref_value_diff = Nothing

            ' Row layout used by the other methods here: 0 pass flag, 1 designator, 2 to 5
            ' reference R, L, C, Z, 6 mode, 7 frequency, 8 voltage, 9 tolerance, 10 to 13 measured
            ' R, L, C, Z, 14 difference, 15 an empty text column.
            m_mid_dataTable.Rows.Add(New Object() {m_passed,
                                 ref_des,
                                     m_ref_value_R,
                                     m_ref_value_L,
                                     m_ref_value_C,
                                    m_ref_value_Z,
                                     m_ref_mode,
                                     m_ref_freq,
                                     m_ref_voltage,
                                     m_ref_tol,
                                     _resistance,
                                     _inductance,
                                     _capacitance,
                                     _impedance,
                                     m_ref_value_diff,
                                     ""})

            ' auto-scroll in MI data-view
            Dim i = ComponentGridView.Rows.Count - 1
            ' Count - 1 is -1 when the grid shows no rows, so the scroll is skipped then.
            If (i >= 0) Then
                ComponentGridView.FirstDisplayedScrollingRowIndex = i
            End If

        Catch ex As Exception
            MsgBox("XXX Exception when Mci" + ex.Message)
        End Try

    End Sub
    Private Sub displaySelectedComponentRef()

    End Sub

    ''' <summary>
    ''' Moves to the next component and appends a blank row first when the current one is the last.
    ''' It then loads that row into the controls, saves the profile and redraws the visual profile.
    ''' With the profile locked it can step through existing rows but never appends.
    ''' </summary>
    Private Sub btAddComponent_Click(sender As Object, e As EventArgs) Handles btAddComponent.Click
        Try
            ' An empty designator blocks moving on, unless the grid has no rows yet.
            If txbMIComponent.Text = "" And ComponentGridView.Rows.Count > 0 Then
                MsgBox("Add component reference")
                Exit Sub
            End If
            ' The '?' graphic reference is added only in the case that appends a row below (last
            ' row, unlocked), so the graphic list and the table grow together.
            If (useVisualProfile = True AndAlso mIcomponentIndex >= ComponentGridView.Rows.Count - 1 AndAlso chbProfileLock.Checked = False) Then
                fGraphicInterface.AddReference("?")
                fGraphicInterface.changeZoom(0)
            End If
            ' Cleared before AddBlankComponent empties the text boxes. Otherwise their TextChanged
            ' handlers would run MISetupToDataview at the already advanced index, whose row does
            ' not exist yet.
            doUpdateDataView = False
            GUI_PassValue = ""

            If mIcomponentIndex >= ComponentGridView.Rows.Count - 1 Then
                If (chbProfileLock.Checked = True) Then
                    Exit Sub
                End If
                ' The index moves ahead before the row is added. With 3 rows and index 2 it
                ' becomes 3, which is the position MID_ADD gives the new row.
                mIcomponentIndex = mIcomponentIndex + 1
                AddBlankComponent()
                MID_ToSaveComponent(True)
                creatingMidProfile = True
                componentSaved = False
            Else
                mIcomponentIndex = mIcomponentIndex + 1

            End If
            ' Deselect the row left behind; index 0 has no previous row.
            If (mIcomponentIndex > 0) Then
                ComponentGridView.Rows(mIcomponentIndex - 1).Selected = False
            End If
            ComponentGridView.Rows(mIcomponentIndex).Selected = True
            MIDataviewToSetup()

            ' Save profile automatically
            SaveCurrentProfile()

            ' selectComponentToDisplay decides between drawing only the selected items and
            ' redrawing all components. Focus then goes to the graphic window.
            If (useVisualProfile = True) Then

                If (fGraphicInterface.selectComponentToDisplay(txbMIComponent.Text) = True) Then
                    fGraphicInterface.drawAllSelectedComponents()
                Else
                    fGraphicInterface.drawComponents()
                End If
                fGraphicInterface.Focus()
                fGraphicInterface.Select()
            End If
            firstComponentToTest = mIcomponentIndex
            displaySelectedComponentRef()

            ' A locked profile keeps values and units read-only; the unlocked branch re-enables
            ' every editing control.
            If (chbProfileLock.Checked = True) Then
                txbMIInputR.Enabled = False
                txbMIInputC.Enabled = False
                txbMIInputL.Enabled = False
                cbMIRUnit.Enabled = False
                cbMICUnit.Enabled = False
                cbMILUnit.Enabled = False
            Else
                btSaveProfile.Enabled = True
                cbMIPrimary.Enabled = True
                txbMIComponent.Enabled = True
                cbMIRUnit.Enabled = True
                cbMIFreq.Enabled = True
                cbMITestVoltage.Enabled = True
                cbMITolerance.Enabled = True
                btDeleteItem.Enabled = True
                btSaveComponent.Enabled = True
                btAddComponent.Enabled = True
                btMIPrevComp.Enabled = True
                txbMIInputR.Enabled = True
                txbMIInputC.Enabled = True
                txbMIInputL.Enabled = True
                cbMIRUnit.Enabled = True
                cbMICUnit.Enabled = True
                cbMILUnit.Enabled = True
            End If

        Catch ex As Exception
            ' Any failure above falls back to appending another blank row, and mIcomponentIndex is
            ' left as it was at the failure.
            AddBlankComponent()
        End Try
    End Sub

    Private Sub ComponentGridView_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles ComponentGridView.RowEnter

    End Sub

    ''' <summary>
    ''' Resets the editing controls to an empty component and appends a matching row through
    ''' MID_ADD. Tolerance is not reset, so the new row takes the tolerance currently shown. With
    ''' doUpdateDataView cleared, the control changes made here do not write back through
    ''' MISetupToDataview.
    ''' </summary>
    Private Sub AddBlankComponent()
        txbMIComponent.Text = ""
        cbMIPrimary.SelectedIndex = 0
        cbMIFreq.SelectedIndex = 0
        cbMITestVoltage.SelectedIndex = 0

        txbMIInputR.Text = ""
        txbMIInputR.Enabled = True
        txbMIInputL.Text = ""
        txbMIInputL.Enabled = True
        txbMIInputC.Text = ""
        txbMIInputC.Enabled = True

        ' The designator passed is the just-cleared text box, so the row starts with an empty
        ' reference, and mode and frequency are the first combo items.
        MID_ADD(txbMIComponent.Text, cbMIPrimary.SelectedItem, cbMIFreq.SelectedItem, cbMITolerance.SelectedItem, 0)
        ComponentGridView.DataSource = m_mid_dataTable

    End Sub

    ''' <summary>
    ''' Steps back one component and loads it into the controls. At index 0 it stays put but still
    ''' refreshes the graphic view and the lock state.
    ''' </summary>
    Private Sub btMIPrevComp_Click(sender As Object, e As EventArgs) Handles btMIPrevComp.Click
        doUpdateDataView = False
        GUI_PassValue = ""

        If mIcomponentIndex > 0 Then
            ' Leaving a row with no designator is refused, as in the add button.
            If txbMIComponent.Text = "" Then
                MsgBox("Add component reference")
                Exit Sub
            End If
            mIcomponentIndex = mIcomponentIndex - 1
            ' The selection moves only while the row after the new index exists in the grid;
            ' MIDataviewToSetup loads the row either way.
            If (ComponentGridView.Rows.Count - 1 > mIcomponentIndex) Then
                ComponentGridView.Rows(mIcomponentIndex + 1).Selected = False
                ComponentGridView.Rows(mIcomponentIndex).Selected = True
            End If
            MIDataviewToSetup()
        End If

        firstComponentToTest = mIcomponentIndex
        displaySelectedComponentRef()


        If (useVisualProfile = True) Then

            ' With no designator there is nothing to look up in the graphic view, and this exit
            ' also skips the lock-state update below.
            If (txbMIComponent.Text = "") Then
                Exit Sub
            End If

            If (fGraphicInterface.selectComponentToDisplay(txbMIComponent.Text) = True) Then
                fGraphicInterface.drawAllSelectedComponents()
            Else
                fGraphicInterface.drawComponents()
            End If
            fGraphicInterface.Focus()
            fGraphicInterface.Select()
        End If

        If (chbProfileLock.Checked = True) Then
            txbMIInputR.Enabled = False
            txbMIInputC.Enabled = False
            txbMIInputL.Enabled = False
            cbMIRUnit.Enabled = False
            cbMICUnit.Enabled = False
            cbMILUnit.Enabled = False
        Else
            txbMIInputR.Enabled = True
            txbMIInputC.Enabled = True
            txbMIInputL.Enabled = True
            cbMIRUnit.Enabled = True
            cbMICUnit.Enabled = True
            cbMILUnit.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Writes the editing controls back into the current row. It runs from the change handlers
    ''' below, and does nothing unless doUpdateDataView is set, the grid has rows and
    ''' mIcomponentIndex is not negative. Only the primary mode's value column gets the typed
    ''' number, and the other three value columns are set to m_ref_value, which is 0.
    ''' </summary>
    Private Sub MISetupToDataview()
        Try
            Dim extra As Single
            m_ref_value = 0
            If (doUpdateDataView = False) Then
                Exit Sub
            End If
            If ComponentGridView.Rows.Count < 1 Then
                Exit Sub
            End If
            If mIcomponentIndex < 0 Then
                Exit Sub
            End If
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(1, txbMIComponent.Text)
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(6, cbMIPrimary.SelectedItem.ToString)
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(7, cbMIFreq.SelectedItem.ToString)
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(8, cbMITestVoltage.SelectedItem.ToString)
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(9, cbMITolerance.SelectedItem.ToString)

            ' Typed value times 0.001 times 1000 to the power of the unit index. R '4.7' with unit
            ' index 2 gives 4.7 * 0.001 * 1,000,000 = 4700, and index 1 keeps the number as typed.
            ' An empty text box leaves all value columns unchanged.
            If cbMIPrimary.SelectedItem.ToString = "R" And txbMIInputR.Text <> "" Then
                extra = cbMIRUnit.SelectedIndex
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(2, (Convert.ToSingle(txbMIInputR.Text) * 0.001 * (1000 ^ extra)))
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(3, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(4, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(5, m_ref_value)
            End If

            If cbMIPrimary.SelectedItem.ToString = "L" And txbMIInputL.Text <> "" Then
                extra = cbMILUnit.SelectedIndex
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(3, (Convert.ToSingle(txbMIInputL.Text) * 0.001 * (1000 ^ extra)))
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(2, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(4, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(5, m_ref_value)
            End If

            If cbMIPrimary.SelectedItem.ToString = "C" And txbMIInputC.Text <> "" Then
                extra = cbMICUnit.SelectedIndex
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(4, (Convert.ToSingle(txbMIInputC.Text) * 0.001 * (1000 ^ extra)))
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(3, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(2, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(5, m_ref_value)
            End If

            ' Mode Z reads its number and unit from the R text box and R unit combo, matching how
            ' MIDataviewToSetup shows column 5.
            If cbMIPrimary.SelectedItem.ToString = "Z" And txbMIInputR.Text <> "" Then
                extra = cbMIRUnit.SelectedIndex
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(5, (Convert.ToSingle(txbMIInputR.Text) * 0.001 * (1000 ^ extra)))
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(3, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(2, m_ref_value)
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(4, m_ref_value)
            End If
            ComponentGridView.DataSource = m_mid_dataTable

        Catch ex As Exception
            ' Text that Convert.ToSingle cannot parse, or a combo with nothing selected, ends
            ' here. Fields written before the failing one stay in the row.
            _lcrInterface.GUI_SyncWith_LCR()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the current row into the editing controls and sends its designator, value, tolerance
    ''' and test conditions to the graphic interface. doUpdateDataView stays false while the
    ''' controls are filled, so the change handlers do not write half-filled controls back. It is
    ''' set true again at the end, also after an exception.
    ''' </summary>
    Private Sub MIDataviewToSetup()
        Dim tmp_value As Single
        Dim tmp_value_org As Single
        Dim tmp_ext As Int32
        Dim mode As Int32 = 0
        Try
            Dim m As String
            Dim tmp As String
            If (ComponentGridView.Rows.Count < 1) Then
                Exit Sub
            End If
            If mIcomponentIndex < 0 Then
                Exit Sub
            End If
            doUpdateDataView = False
            ' Mode text maps to combo index R 0, L 1, C 2, Z 3. For ComponentValueToString it maps
            ' to mode 1 for R and Z, 2 for L and 3 for C; any other text leaves mode 0.
            m = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(6)
            If m = "R" Then
                cbMIPrimary.SelectedIndex = 0
                mode = 1
            ElseIf m = "L" Then
                cbMIPrimary.SelectedIndex = 1
                mode = 2
            ElseIf m = "C" Then
                cbMIPrimary.SelectedIndex = 2
                mode = 3
            ElseIf m = "Z" Then
                cbMIPrimary.SelectedIndex = 3
                mode = 1
            End If
            tmp = m
            m = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(7)
            ' An empty field leaves the combo's current text; a Nothing field compares equal to ""
            ' in VB and does the same.
            If m <> "" Then
                cbMIFreq.Text = m
            End If
            m = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(8)
            If m <> "" Then
                cbMITestVoltage.Text = m
            End If
            m = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(9)
            If m <> "" Then
                cbMITolerance.Text = m
            End If

            ' Reverses MISetupToDataview's scaling: multiply by 1000, then divide by 1000 until
            ' below 1000, counting the divisions as the unit index. 4700 becomes 4,700,000, then
            ' 4700, then 4.7, giving text 4.7 and unit index 2. A zero value leaves the text box
            ' and unit as they were.
            tmp_value = 1000.0 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(2)
            If tmp_value <> 0 Then
                ' tmp_value_org ends up as the scaled value of the last non-zero column among 2 to
                ' 5, and that is the value the prompt below shows.
                tmp_value_org = tmp_value
                tmp_ext = 0
                While (tmp_value >= 1000.0)
                    tmp_value = tmp_value / 1000.0
                    tmp_ext = tmp_ext + 1
                End While
                txbMIInputR.Text = tmp_value
                cbMIRUnit.SelectedIndex = tmp_ext
            End If

            tmp_value = 1000.0 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(3)
            If tmp_value <> 0 Then
                tmp_value_org = tmp_value
                tmp_ext = 0
                While (tmp_value >= 1000.0)
                    tmp_value = tmp_value / 1000.0
                    tmp_ext = tmp_ext + 1
                End While
                txbMIInputL.Text = tmp_value
                cbMILUnit.SelectedIndex = tmp_ext
            End If

            tmp_value = 1000.0 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(4)
            If tmp_value <> 0 Then
                tmp_value_org = tmp_value
                tmp_ext = 0
                While (tmp_value >= 1000.0)
                    tmp_value = tmp_value / 1000.0
                    tmp_ext = tmp_ext + 1
                End While
                txbMIInputC.Text = tmp_value
                cbMICUnit.SelectedIndex = tmp_ext
            End If

            ' Column 5 (Z) is shown in the R text box and unit, so a non-zero Z replaces what
            ' column 2 put there.
            tmp_value = 1000.0 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(5)
            If tmp_value <> 0 Then
                tmp_value_org = tmp_value
                tmp_ext = 0
                While (tmp_value >= 1000.0)
                    tmp_value = tmp_value / 1000.0
                    tmp_ext = tmp_ext + 1
                End While
                txbMIInputR.Text = tmp_value
                cbMIRUnit.SelectedIndex = tmp_ext
            End If

            txbMIComponent.Text = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(1)
            fGraphicInterface.TestComponentPrompt("Ref. designator: " + txbMIComponent.Text)
            ' tmp_value_org is still 1000 times the stored value here, or 0 when every value
            ' column is zero.
            fGraphicInterface.TestComponentValue(tmp + " = " + ComponentValueToString(tmp_value_org, 0, mode, False))
            fGraphicInterface.TestComponentTolerance("Test Tolerance = " + cbMITolerance.Text)
            fGraphicInterface.TestComponentStatus("Test Volt/Freq = " + cbMITestVoltage.Text + "/" + cbMIFreq.Text)
            ' Write-back is turned on again only after all controls hold the row's values.
            doUpdateDataView = True
        Catch ex As Exception
            MsgBox("Ex.1")
            doUpdateDataView = True
        End Try
    End Sub
    ''' <summary>
    ''' Value, unit and voltage changes all go through MISetupToDataview, which ignores them while
    ''' doUpdateDataView is false.
    ''' </summary>
    Private Sub cbMITestVoltage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMITestVoltage.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    Private Sub txbMIInputR_TextChanged(sender As Object, e As EventArgs) Handles txbMIInputR.TextChanged
        MISetupToDataview()

    End Sub

    Private Sub txbMIInputL_TextChanged(sender As Object, e As EventArgs) Handles txbMIInputL.TextChanged
        MISetupToDataview()

    End Sub

    Private Sub txbMIInputC_TextChanged(sender As Object, e As EventArgs) Handles txbMIInputC.TextChanged
        MISetupToDataview()
    End Sub

    Private Sub cbMIRUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMIRUnit.SelectedIndexChanged
        MISetupToDataview()

    End Sub

    Private Sub cbMILUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMILUnit.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    Private Sub cbMICUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMICUnit.SelectedIndexChanged
        MISetupToDataview()
    End Sub

    ''' <summary>
    ''' Starts an empty profile. It confirms discarding unsaved work, can load a PCB image for the
    ''' visual profile, and resets the meter to LCR measurement. It then clears the table, adds one
    ''' blank row and enables the editing controls.
    ''' </summary>
    Private Sub btNewProfile_Click(sender As Object, e As EventArgs) Handles btNewProfile.Click

        If creatingMidProfile = True Then
            ' Answering No keeps the current profile untouched, since nothing has been reset yet.
            If (MessageBox.Show("Unsaved data from current profile will be lost", "Warning", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If
        End If
        mIcomponentIndex = 0
        firstComponentToTest = mIcomponentIndex
        creatingMidProfile = True
        btPcbImage.Enabled = False
        Dim dialogResult As DialogResult = MessageBox.Show("Create visual profile from PCB image?",
                                                           "Profile option", MessageBoxButtons.YesNo)

        ' Test points are reset whichever answer was given.
        fGraphicInterface.resetTestPoints()
        If dialogResult = Windows.Forms.DialogResult.Yes Then
            Try
                Dim imageFileDialog As OpenFileDialog
                imageFileDialog = New OpenFileDialog
                imageFileDialog.Title = "Open PCB Image File"
                imageFileDialog.Filter = "Test Profile Files|*.jpg"
                imageFileDialog.FilterIndex = 1
                imageFileDialog.Multiselect = False

                ' Call the ShowDialog method to show the dialog box.
                Dim userClickedOK As DialogResult = imageFileDialog.ShowDialog
                ' Cancel returns before the table is cleared, with index 0 and creatingMidProfile
                ' already set above.
                If userClickedOK = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ' btPcbImage is enabled only when the chosen file exists and its image loads
                ' without an exception.
                If (File.Exists(imageFileDialog.FileName)) Then
                    fGraphicInterface.LoadPCBImageTemplate(imageFileDialog.FileName)
                    fGraphicInterface.Show()
                    btPcbImage.Enabled = True
                End If
                useVisualProfile = True
            Catch ex As Exception
                useVisualProfile = False
            End Try
        Else
            useVisualProfile = False
            fGraphicInterface.Hide()
        End If

        Try
            ' Start automatic measurement
            '------------------------------
            EnableTimers(False)
            ' Timers are held off while the meter is switched to LCR measurement and the GUI is
            ' resynced, then restarted.
            _lcrInterface.MSMSetup_SetMeasurementType(MSMS_MEASUREMENT_TYPE_LCR)
            _lcrInterface.GUI_SyncWith_LCR()
            _lcrInterface.UpdateDisplayLCR()
            _lcrInterface.GUI_SyncWith_LCR()
            EnableTimers(True)
            '------------------------------

            GUI_PassValue = ""
            ' Clearing the table and setting the index to 0 before AddBlankComponent makes the
            ' blank row index 0, which the selection below relies on.
            m_mid_dataTable.Clear()

            doUpdateDataView = False
            GUI_PassValue = ""
            mIcomponentIndex = 0
            AddBlankComponent()

            ComponentGridView.Rows(mIcomponentIndex).Selected = True
            MIDataviewToSetup()
            ' Enable all GUI objects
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
            btStopTest.Enabled = False
            chbProfileLock.Checked = False
            MID_ToSaveComponent(True)
            btSaveComponent.Enabled = True
            componentSaved = False
            cbMIPrimary.SelectedIndex = 0

        Catch ex As Exception
            ' Timers are restarted here as well, since the failure may come between
            ' EnableTimers(False) and EnableTimers(True).
            EnableTimers(True)
            MyMsg(ex.Message)
        End Try

        displaySelectedComponentRef()

    End Sub

    ''' <summary>
    ''' A mouse click on any editing control turns write-back on, so the user's next change reaches
    ''' the row. Changes made by code while the flag is false do not.
    ''' </summary>
    Private Sub cbMIPrimary_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMIPrimary.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub txbMIComponent_MouseClick(sender As Object, e As MouseEventArgs) Handles txbMIComponent.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub cbMIFreq_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMIFreq.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub cbMITestVoltage_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMITestVoltage.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub txbMIInputR_MouseClick(sender As Object, e As MouseEventArgs) Handles txbMIInputR.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub txbMIInputC_MouseClick(sender As Object, e As MouseEventArgs) Handles txbMIInputC.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub txbMIInputL_MouseClick(sender As Object, e As MouseEventArgs) Handles txbMIInputL.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub cbMITolerance_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMITolerance.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub cbMIRUnit_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMIRUnit.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub cbMICUnit_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMICUnit.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub cbMILUnit_MouseClick(sender As Object, e As MouseEventArgs) Handles cbMILUnit.MouseClick
        doUpdateDataView = True
    End Sub

    Private Sub lbMIMeasureSetup_Click(sender As Object, e As EventArgs) Handles lbMIMeasureSetup.Click

    End Sub

    ''' <summary>
    ''' Tests every component of the profile. It switches the meter to LCR, saves the profile, and
    ''' locks the settings tabs and editing controls. It then runs MI_TestComponents from index 0
    ''' with the timers stopped, autosets, restarts the timers and re-enables the tabs and result
    ''' buttons.
    ''' </summary>
    Private Sub btTestAllComponents_Click(sender As Object, e As EventArgs) Handles btTestAllComponents.Click
        EnableTimers(False)
        _lcrInterface.MSMSetup_SetMeasurementType(MSMS_MEASUREMENT_TYPE_LCR)
        _lcrInterface.GUI_SyncWith_LCR()
        _lcrInterface.UpdateDisplayLCR()
        _lcrInterface.GUI_SyncWith_LCR()
        EnableTimers(True)

        ' The meter setup above runs even for an empty profile; only then is an empty profile
        ' refused.
        If (ComponentGridView.Rows.Count = 0) Then
            MsgBox("Profile should have at least one component")
            Exit Sub
        End If
        SaveCurrentProfile()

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
        btStopTest.Enabled = True
        btMIExport.Enabled = False
        btClearTestResults.Enabled = False
        btPause.Enabled = True

        GUI_PassValue = ""
        ' Measurement and read timers stay off for the whole run, and mcidTestFlag is set before
        ' MI_TestComponents starts at row 0.
        measureTimer.Enabled = False
        readTimer.Enabled = False
        mcidTestFlag = True
        MI_TestComponents(0, True)
        SystemParametersAutoset()
        autosetSystem()
        measureTimer.Enabled = True
        readTimer.Enabled = True

        ' Once MI_TestComponents returns, only stop, export, clear, pause and the tabs change
        ' state here. The editing controls and test buttons disabled above stay disabled.
        btStopTest.Enabled = False
        btMIExport.Enabled = True
        btClearTestResults.Enabled = True
        btPause.Enabled = False

        TabControlSettings.TabPages(0).Enabled = True
        TabControlSettings.TabPages(1).Enabled = True
        TabControlSettings.TabPages(2).Enabled = True
    End Sub

End Class
