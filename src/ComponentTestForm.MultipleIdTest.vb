' Runs a multi-component test over the grid rows. For each row it selects the row, sends the
' primary type, frequency and voltage to the LCR interface, and repeats measurements until the
' readings settle. It then marks the row PASS or FAIL against the chosen tolerance and waits for
' the part to be removed before moving to the next row. Form fields carry the shared state:
' mIcomponentIndex holds the current row, mcidTestFlag (cleared by the stop button) and
' pauseMITestFlag can halt or hold a run, and fGraphicInterface.isStopTest carries an abort from
' the graphic window. Results are written back into columns 0 and 10 to 15 of m_mid_dataTable, and
' small helpers clear row selection and build value and circuit-mode text.
Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

#Region "DECLARATION"


    '



#End Region

#Region "STATMACHINE  MULTIPLE ID MULTIPLE TOLERANCE TEST"
    ''' <summary>
    ''' Loops with GoTo over the rows, starting at firstComponentToTest. With testAllFlag it runs
    ''' through the last grid row; otherwise it stops after row indx. Any exception ends the run
    ''' as an abort does and shows its message.
    ''' </summary>
    Private Sub MI_TestComponents(indx As Integer, testAllFlag As Boolean)

        Try
            ' Clears any highlight left from an earlier run, so only the row under test is
            ' selected once the loop starts.
            MI_ClearTableSelection()
            ' Resets the abort flag so that a stop from a previous run does not end this run at
            ' its first check.
            fGraphicInterface.isStopTest = False
            txbMIStatus.Text = "Start testing components"
            System.Threading.Thread.Sleep(500)
            ' Starts one below the first row because RestartTEST increments before use:
            ' firstComponentToTest = 3 gives 2 here and row 3 on the first pass.
            mIcomponentIndex = firstComponentToTest - 1
            GUI_PassValue = ""
RestartTEST:

            ' Each jump back to RestartTEST advances exactly one row.
            mIcomponentIndex += 1
            mcidTestStatus = 0

            If testAllFlag Then
                ' With 5 rows, index 5 exceeds 4, so the run ends with the completion message
                ' instead of reading past the grid.
                If mIcomponentIndex > (ComponentGridView.Rows.Count - 1) Then
                    MsgBox("To save test results press EXPORT" & _
                           Environment.NewLine & "To edit/save profile or start new test press CLEAR")
                    GUI_Message = "Test Completed "
                    GUI_Message_p = ""
                    GUI_Message_t = ""
                    GUI_Message_timer = 10
                    GUI_ScreenBackground = GUI_ScrBg_INFO
                    GUI_ScreenBackgroundTout = 10

                    fGraphicInterface.TestResultsMsg(GUI_Message)
                    DrawScreen(picConfig)
                    fGraphicInterface.SetFormColor(0)
                    Me.Invalidate()
                    Application.DoEvents()
                    Exit Sub
                End If
            Else
                ' Row indx itself is tested: with indx = 2 the run ends only when the index
                ' reaches 3.
                If mIcomponentIndex > indx Then
                    MsgBox("To save test results press EXPORT" & _
                           Environment.NewLine & "To edit/save profile or start new test press CLEAR")
                    GUI_Message = "Test Completed "
                    GUI_Message_p = ""
                    GUI_Message_t = ""
                    GUI_Message_timer = 10
                    GUI_ScreenBackground = GUI_ScrBg_INFO
                    GUI_ScreenBackgroundTout = 10

                    ' Unlike the test-all branch, this branch sends the completion text to the
                    ' graphic window only when the visual profile is used.
                    If useVisualProfile = True Then
                        fGraphicInterface.TestResultsMsg(GUI_Message)
                    End If
                    DrawScreen(picConfig)
                    fGraphicInterface.SetFormColor(0)
                    Me.Invalidate()
                    Application.DoEvents()
                    Exit Sub
                End If
            End If

            ' Row 0 has no predecessor, so the deselect of the previous row is guarded.
            If mIcomponentIndex <> 0 Then
                ComponentGridView.Rows(mIcomponentIndex - 1).Selected = False
            End If
            ComponentGridView.Rows(mIcomponentIndex).Selected = True

            ' Runs before the component name and the combo boxes are read below, because those
            ' reads depend on the current row.
            MIDataviewToSetup()


            If useVisualProfile = True Then
                ' If the component cannot be shown, the run stops here without the completion
                ' message and leaves the row selected.
                If fGraphicInterface.selectComponentToDisplay(txbMIComponent.Text) = False Then
                    MsgBox("Component can not be displayed")
                    Exit Sub
                End If
                fGraphicInterface.drawAllSelectedComponents()
                fGraphicInterface.Focus()
                fGraphicInterface.Select()
            End If


            txbMIStatus.Text = "Setting " & mIcomponentIndex
            Me.Invalidate()
            Application.DoEvents()

            ' The primary type is sent one-based while frequency and voltage stay zero-based,
            ' which matches ptype computed below.
            _lcrInterface.MSMSetup_SetPrimaryType(cbMIPrimary.SelectedIndex + 1)
            _lcrInterface.MSMSetup_SetTestFrequency(cbMIFreq.SelectedIndex)
            _lcrInterface.MSMSetup_SetTestVoltage(cbMITestVoltage.SelectedIndex)

            Dim prLCRVal As Single, pval As Single, tval As Single, tol As Single
            Dim msg1, msg2 As String
            Dim ptype As Integer


            ' The reference comes from column 2, 3, 4 or 5 according to the primary type, times
            ' 1000 to match the reading scale; a stored 4.7 becomes 4700. Results are divided by
            ' 1000 again when saved.
            Select Case cbMIPrimary.SelectedIndex

                Case 0
                    prLCRVal = 1000 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(2)
                Case 1
                    prLCRVal = 1000.0 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(3)
                Case 2
                    prLCRVal = 1000.0 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(4)
                Case 3
                    prLCRVal = 1000 * m_mid_dataTable.Rows(mIcomponentIndex).Field(Of Single)(5)
                Case Else
                    ' A primary index of -1 (nothing selected) ends the run here.
                    txbMIStatus.Text = "Error #1"
                    Exit Sub
            End Select

            ptype = cbMIPrimary.SelectedIndex + 1
            msg1 = "DUT Value: " & ComponentValueToString(prLCRVal, 0, ptype, True)
            fGraphicInterface.DutValueMsg(msg1)


            ' SETS THE TEST MEASUREMENTS
            If _lcrInterface.GUI_SyncWith_LCR() = False Then
                ' A failed sync ends the run with the current row still selected.
                txbMIStatus.Text = "Error #2"
                Exit Sub
            End If
            Application.DoEvents()

            msg2 = "Test Component: " & m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(1)


            If useVisualProfile = True Then
                fGraphicInterface.TestComponentPrompt(msg2)
                fGraphicInterface.SetFormColor(1)
            Else
                ' SetMessage is called both before and after Show so that the prompt text is set
                ' either way.
                frmMyMessage.SetMessage(msg2)
                frmMyMessage.Show()
                frmMyMessage.SetMessage(msg2)
                Me.Invalidate()
                Application.DoEvents()
                System.Threading.Thread.Sleep(200)
                Me.Focus()
                Me.Select()
                ' On the non-visual path the screen is put back to the idle state while the prompt
                ' waits.
                GUI_ScreenBackground = GUI_ScrBg_IDLE
                mcidTestStatus = 0
                GUI_ScreenBackgroundTout = 0
                GUI_Message_timer = 0
                Me.Invalidate()
                Application.DoEvents()
                DrawScreen(picConfig)
            End If


            ' tval holds the previous reading. Its large start value makes the settle test fail if
            ' the first measurement returns a status other than 0, 1 or 2.
            tval = 10000000000000.0F
            pval = 0
            ' Unrecognised tolerance text falls back to 0.1%, the tightest setting.
            Select Case cbMITolerance.Text
                Case "0.1%"
                    tol = 0.001
                Case "0.2%"
                    tol = 0.002
                Case "0.5%"
                    tol = 0.005
                Case "1%"
                    tol = 0.01
                Case "5%"
                    tol = 0.05
                Case "10%"
                    tol = 0.1
                Case "20%"
                    tol = 0.2
                Case "30%"
                    tol = 0.3
                Case Else
                    tol = 0.001
            End Select

            fGraphicInterface.TestToleranceMsg("Ref. tolerance= " & cbMITolerance.Text)

            Dim diff, trueval As Single
            Dim retSt As Integer
            Dim passesLeft As Integer = 200
            ' Repeats until two successive readings differ by at most 5% and the latest one is at
            ' least 1. For example, 4650 followed by 4700 gives |1 − 4700/4650| ≈ 0.011, and the
            ' loop exits.
            Do
                '@@TEST    PRIMARY MEASURE
                retSt = _lcrInterface.MakeSingleMeasurement()
                Select Case retSt
                    Case 0
                        tval = 0
                        pval = 0.1  ' only to default
                        trueval = 0
                    Case 1
                        tval = 0
                        pval = 0.1  ' only to default
                        trueval = 0
                    Case 2
                        tval = pval
                        trueval = _lcrInterface.RetPrimaryValue()
                        pval = trueval
                End Select
                '*********************************
                retSt = _lcrInterface.CIL_TimerLoop250mS()

                ' Connecting reloads the interface settings, calibrating and measuring set the
                ' measurement status, and any other state shows the disconnect message.
                Select Case retSt
                    Case CONNECTION_STATE.CS_CONNECTED
                        LCR_Interface_Setting_Load()
                    Case CONNECTION_STATE.CS_DOING_CALIBRATE
                        _lcrInterface.SetMeasurementStatus(Device_Display.MEASUREMENT_STATUS.MSS_CALIB)
                    Case CONNECTION_STATE.CS_ON_MEASUREMENT
                        _lcrInterface.SetMeasurementStatus(Device_Display.MEASUREMENT_STATUS.MSS_OK)
                    Case CONNECTION_STATE.CS_FAIL
                        DisconnectMessage()
                    Case Else
                        DisconnectMessage()

                End Select
                '
                '******************************
                _lcrInterface.GetPrimaryAndSecondaryValue2()       ' Gets Primary and secondary reading 
                '******************************

                DrawScreen(picConfig)
                ' Prevents division by zero in the loop test. The first good reading after a zero
                ' gives a very large ratio, which forces another pass.
                If tval = 0 Then tval = 0.000001
                Application.DoEvents()

                ' Relative error against the reference, recomputed on every pass, so the last pass
                ' decides the result. A reference of 4700 and a reading of 4730 give 0.0064, which
                ' fails at 0.5% and passes at 1%.
                diff = Math.Abs(1 - pval / prLCRVal)

                passesLeft -= 1
                ' Waits about 600 ms in 100 ms steps and checks mcidTestFlag between sleeps, so a
                ' stop ends the run with the selection cleared.
                For bt As Integer = 0 To 5
                    If mcidTestFlag = False Then
                        MI_ClearTableSelection()
                        Exit Sub
                    End If
                    System.Threading.Thread.Sleep(100)
                Next

                If useVisualProfile = False Then
                    ' A cancel from the message form skips result recording and jumps to the
                    ' shared exit.
                    If (frmMyMessage.IsCanceled()) Then
                        frmMyMessage.Hide()
                        GoTo FINISH_TEST
                    End If
                End If

                If (pauseMITestFlag) Then
                    ' While paused, the loop keeps the UI responsive through DoEvents. Only an
                    ' abort from the graphic window leaves it early; otherwise it resumes when
                    ' pauseMITestFlag is cleared elsewhere.
                    Do
                        If (fGraphicInterface.isStopTest = True) Then
                            fGraphicInterface.isStopTest = False
                            fGraphicInterface.TestResultsMsg("Abort MI test")
                            pauseMITestFlag = False
                            btPause.Text = "Pause"
                            GoTo FINISH_TEST
                        End If
                        Application.DoEvents()
                    Loop While pauseMITestFlag = True
                End If

                ' Same abort handling as in the pause loop, for an abort raised while not paused.
                If (fGraphicInterface.isStopTest = True) Then
                    fGraphicInterface.isStopTest = False
                    fGraphicInterface.TestResultsMsg("Abort MI test")
                    pauseMITestFlag = False
                    btPause.Text = "Pause"
                    GoTo FINISH_TEST
                End If

                GUI_Message = Nothing
                DrawScreen(picConfig)

                If useVisualProfile = True Then
                    fGraphicInterface.drawAllSelectedComponents()
                    fGraphicInterface.Focus()
                    fGraphicInterface.Select()
                End If

                fGraphicInterface.TestResultsMsg("Measuring component")

            Loop While (Math.Abs(1 - pval / tval) > 0.05) Or (pval < 1)

            If useVisualProfile = False Then
                frmMyMessage.Hide()
            End If

            ' The comparison is strict, so a deviation exactly equal to the tolerance counts as
            ' FAIL.
            If (diff < tol) Then
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of String)(0, "PASS")
                msg2 = "PASS:  "
                GUI_ScreenBackground = GUI_ScrBg_PASS
                mcidTestStatus = 1
                ' A pass keeps its screen background for 4 ticks, while a fail below keeps it for
                ' 40.
                GUI_ScreenBackgroundTout = 4
                If useVisualProfile = True Then
                    fGraphicInterface.SetTestStatus(1)
                    fGraphicInterface.SetFormColor(2)
                End If
            Else
                m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of String)(0, "FAIL")
                msg2 = "FAIL:  "
                GUI_ScreenBackground = GUI_ScrBg_FAIL
                GUI_ScreenBackgroundTout = 40
                mcidTestStatus = 2
                If useVisualProfile = True Then
                    fGraphicInterface.SetTestStatus(0)
                    fGraphicInterface.SetFormColor(3)
                End If
            End If

            If useVisualProfile = True Then
                fGraphicInterface.drawAllSelectedComponents()
                fGraphicInterface.Focus()
                fGraphicInterface.Select()
            End If
            ' Signed deviation for display: 4730 against 4700 gives 0.006383, shown as "0.6383%"
            ' using the current culture's n4 format.
            diff = (pval / prLCRVal) - 1
            msg1 = String.Format("{0:n4}", diff * 100.0) & "%"
            msg2 = msg2 & msg1
            fGraphicInterface.TestResultsMsg(msg2)

            ' Column 14 keeps the deviation text and column 15 the time of the result.
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of String)(14, msg1)
            m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of DateTime)(15, DateTime.Now)

            ' The measured value goes into column 10, 11, 12 or 13, paired with reference column
            ' 2, 3, 4 or 5, and is scaled back by 1000.
            Select Case cbMIPrimary.SelectedIndex
                Case 0
                    m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of Double)(10, (pval / 1000.0))
                Case 1
                    m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of Double)(11, (pval / 1000.0))
                Case 2
                    m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of Double)(12, (pval / 1000.0))
                Case 3
                    m_mid_dataTable.Rows(mIcomponentIndex).SetField(Of Double)(13, (pval / 1000.0))
                Case Else
                    txbMIStatus.Text = "Error #3"
                    Exit Sub
            End Select

            GUI_Message = m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(1) & " - " & _
                    m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(0) & "@" & _
                      m_mid_dataTable.Rows(mIcomponentIndex).Field(Of String)(14)

            GUI_Message_p = "Ref. " & ComponentValueToString(prLCRVal, 0, cbMIPrimary.SelectedIndex + 1, True)
            GUI_Message_t = ComponentValueToString(pval, 0, cbMIPrimary.SelectedIndex + 1, True)

            GUI_Message_timer = 4
            Me.Invalidate()
            Application.DoEvents()

            DrawScreen(picConfig)

            Dim snd As Integer
            ' snd is set to 1 and not changed here, so the removal wait depends only on trueval.
            snd = 1
WAIT_FOR_COMPONENT_REMOVAL:
            'execute a Measure to read the true value and check for component removal
            retSt = _lcrInterface.MakeSingleMeasurement()
            Select Case retSt
                Case 0
                    trueval = 0
                Case 1
                    trueval = 0
                Case 2
                    tval = pval
                    trueval = _lcrInterface.RetPrimaryValue()
            End Select
            ' For primary indices 0 and 1 the reading is divided by 10 first. A raw 150 becomes 15
            ' and counts as removed, while for indices 2 and 3 a reading of 150 keeps waiting.
            If cbMIPrimary.SelectedIndex < 2 Then trueval /= 10.0

            System.Threading.Thread.Sleep(200)
            Application.DoEvents()


            ' A stop from the button or the graphic window ends the run during the removal wait.
            If mcidTestFlag = False Or fGraphicInterface.isStopTest Then
' Also reached by GoTo from the cancel and abort checks. On those paths the row's result columns
' are left unchanged.
FINISH_TEST:
                MI_ClearTableSelection()
                fGraphicInterface.SetFormColor(0)
                Exit Sub
            End If

            If (trueval > 20) And (snd > 0) Then
                GoTo WAIT_FOR_COMPONENT_REMOVAL
            End If
            ' The part has been removed, so the screen returns to idle before the next row starts.
            GUI_ScreenBackground = GUI_ScrBg_IDLE
            mcidTestStatus = 0
            GUI_ScreenBackgroundTout = 0
            GUI_Message_timer = 0
            Me.Invalidate()
            Application.DoEvents()
            DrawScreen(picConfig)
            Me.Invalidate()
            Application.DoEvents()
            MI_ClearTableSelection()
            System.Threading.Thread.Sleep(200)
            fGraphicInterface.SetFormColor(0)
            GoTo RestartTEST


        Catch ex As Exception
            ' Any exception hides the prompt, clears the selection and resets the form colour
            ' before showing the message, the same cleanup as a stop.
            frmMyMessage.Hide()
            MI_ClearTableSelection()
            fGraphicInterface.SetFormColor(0)
            MyMsg(ex.Message)
        End Try
    End Sub

    Private Function SetMeasurementParameters(indx As Integer) As Boolean
        ' Returns False for every indx.
        Return False

    End Function

#End Region


    Private Sub lbDUT_Click(sender As Object, e As EventArgs) Handles lbDUT.Click
    End Sub

    Private Sub btStopTest_Click(sender As Object, e As EventArgs) Handles btStopTest.Click
        ' A running test sees this flag at its next check in the measurement wait or the removal
        ' loop, and ends there.
        mcidTestFlag = False
        GUI_Message = "STOP MI TEST"
        GUI_Message_timer = 4
        frmMyMessage.Hide()

    End Sub

    ''' <summary>
    ''' Deselects every row. With no rows it returns at once.
    ''' </summary>
    Private Sub MI_ClearTableSelection()
        Dim ix As Integer
        If ComponentGridView.Rows.Count = 0 Then
            Exit Sub
        End If
        For ix = 0 To ComponentGridView.Rows.Count - 1
            ComponentGridView.Rows(ix).Selected = False
        Next
    End Sub

    ''' <summary>
    ''' The format depends on size: 47.5 gives "47.500" and 1234.56 gives "1234.6". Negative values
    ''' take the last branch, so -5 gives "-5.0000".
    ''' </summary>
    Private Function ValToString(val As Single) As String
        Dim valString As String
        valString = ""
        If val >= 1000 Then
            valString = (val).ToString("0000.0")
        ElseIf val >= 100 Then
            valString = (val).ToString("000.00")
        ElseIf val >= 10 Then
            valString = (val).ToString("00.000")
        Else
            valString = (val).ToString("0.0000")
        End If

        Return valString
    End Function


    ''' <summary>
    ''' Returns an empty string for ESR measurements. Otherwise circuit type 0 is auto, 1 is series,
    ''' and any other value is reported as parallel.
    ''' </summary>
    Private Function CircuitModeString() As String
        Dim str As String

        If _lcrInterface.ReadSetupMeasurementType() <> MSMS_MEASUREMENT_TYPE_ESR Then
            If _lcrInterface.ReadSetupCircuitType() = 0 Then
                str = "AUTO CIRCUIT"
            ElseIf _lcrInterface.ReadSetupCircuitType() = 1 Then
                str = "SERIES  CIRCUIT"
            Else
                str = "PARALLEL  CIRCUIT"
            End If
        Else
            str = ""
        End If
        Return str
    End Function


End Class
