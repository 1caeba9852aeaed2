' Draws one frame of the instrument readout onto a PictureBox through a temporary Graphics object,
' redrawing everything on each call. A call first counts down the coloured-background timeout. If
' a message is pending, it shows only that message. Otherwise it reads the latest logged values
' from _lcrInterface and picks a layout from the measurement status and type: live results (LCR,
' ESR, sorting, recording, continuity), a compensation screen, or the diode screen, then adds a
' footer and a PASS/FAIL banner. Form fields carry state from one call to the next: GUI_Message,
' GUI_PassValue, the background and its timeout, the recording statistics GUI_Rec_* and the
' sorting results m_passed and isNewSortResult. When useVisualProfile is set, the same texts are
' also passed to fGraphicInterface.DrawMiLcrScreen, and any exception is swallowed while the
' Graphics is still disposed.
Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drawing goes through picBox.CreateGraphics rather than a Paint handler, so nothing drawn
    ''' here survives a repaint of the control; every call must clear the surface and draw the whole
    ''' screen again.
    ''' </summary>
    Private Sub DrawScreen(ByRef picBox As PictureBox)
        ' Holds Primary_val from the log; it is both the number that is formatted as the main
        ' reading and the number checked against the recording range windows.
        Dim fm As Single                    'Primary component value
        ' Counts how many times d_val was divided by 1000 and selects the unit text from mΩ (0) up
        ' to MΩ (3).
        Dim pf As Integer                   'Comp value prefix. Counter of 1000 steps
        Dim ModeStr As String               'CX, LX, RS, RP, etc
        Dim Cval As String                  ' C val string
        Dim Cxy As String                   ' Circuit mode string
        Dim FreqStr As String               ' Frequency string
        Dim Freq_text As String = Nothing   ' Measured frequency text
        Dim Fstr As String                  ' Secondary value label
        Dim Tstr As String                  ' Secondary value unit
        Dim Circuit_text As String          ' Circuit mode text
        Dim d_val As Single                 ' Secondary value
        Dim R_val As Single                 ' R value
        Dim L_val As Single                 ' L value
        Dim C_val As Single                 ' C value
        Dim Z_val As Single                 ' Z value
        Dim Rs_val As Single                ' Rs value
        Dim Rp_val As Single                ' Rp value
        Dim Dissip_val As Single            '
        Dim Q_val As Single                 '
        Dim Theta_val As Single             ' Phase angle
        Dim ESR_val As Single               ' ESR value
        Dim DCR_val As Single               ' DCR value
        Dim Primary_val As Single           ' Primary value
        Dim Range_text As String            'Component value multiplier text
        Dim cs As String                    ' Component symbol
        Dim sScore As String                ' 
        ' Set to 1 for resistance or impedance, 2 for nH, 3 for pF and 4 for any other unit text;
        ' it is left at 0 for measurement types not handled below, such as the diode type.
        Dim vrangarr As Integer             ' Value range index
        Dim diode_case As Byte              ' Diode case
        ' Stays empty unless the series/parallel marker is drawn, and is passed unchanged to
        ' DrawMiLcrScreen.
        Dim CircSymb As String = ""         ' circuit mode symbol "S" or "P"

        Dim a As Graphics = Nothing
        Try
            a = picBox.CreateGraphics()

            ' The PASS/FAIL background is set with a timeout of 4 when a result is latched. Later
            ' calls count it down 4→3, 3→2, 2→1 and 1→0, and the call after that sets the idle
            ' background again, so the colour lasts for the latching frame plus four more.
            If GUI_ScreenBackgroundTout > 0 Then
                GUI_ScreenBackgroundTout -= 1
            Else
                GUI_ScreenBackground = GUI_ScrBg_IDLE
            End If

            ' LCR_INTERFACE : Message Ex - Print String
            ' =========================================
            If GUI_Message <> Nothing Then
                ' A pending message takes over the frame. It is drawn only while GUI_Message_timer
                ' is non-zero and is cleared straight after, so each message set by other code is
                ' shown for one frame. Because VB treats an empty string as equal to Nothing, an
                ' empty message is skipped as well.
                If (GUI_Message_timer <> 0) Then
                    GUI_Message_timer -= 1
                    ' The clear uses the current background, so a PASS or FAIL colour still shows
                    ' behind the message text.
                    a.Clear(GUI_ScreenBackground)
                    a.DrawString(GUI_Message, New Font("Calibri", 28, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 10))
                    a.DrawString(GUI_Message_p, New Font("Calibri", 18, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 50))
                    a.DrawString(GUI_Message_t, New Font("Calibri", 18, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 70))
                    ' PASS MEssage
                    '-------------
                    If GUI_ScreenBackground = GUI_ScrBg_PASS Then
                        ' The message banner is drawn at 44 pt, larger than the 28 pt banner used
                        ' on the measurement screens.
                        a.DrawString("PASS", New Font("Calibri", 44, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                        'FAIL Message
                        '-------------
                    ElseIf GUI_ScreenBackground = GUI_ScrBg_FAIL Then
                        a.DrawString("FAIL", New Font("Calibri", 44, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                    End If
                    ' Clearing the message here means the next call goes back to the normal
                    ' measurement layout unless GUI_Message is set again.
                    GUI_Message = Nothing
                Else
                    ' When the timer has already reached zero, the message is dropped without
                    ' drawing, and the picture keeps whatever was drawn on an earlier frame.
                    GUI_Message = Nothing
                End If
                ' Leaving here skips the footer and the final banner; the Finally block still
                ' disposes the Graphics.
                Return
            End If
            ' Every reading drawn below comes from this call's arguments for log index 0. fm keeps
            ' the primary value for formatting and for the recording range checks.
            _lcrInterface.GetLogValues(0, Freq_text, Circuit_text, R_val, L_val, C_val, Z_val, Rs_val, Rp_val, Dissip_val, Q_val, Theta_val, ESR_val, DCR_val, Primary_val, Range_text)
            fm = Primary_val

            ' Clear Screen 
            '-------------
            a.Clear(GUI_ScreenBackground)

            ' Get Primary Type
            ' ----------------
            If _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_LCR Or _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_SORTING Or _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_RECORDING Then
                ' Both spellings of the milliohm unit map to range 1. Example: in LCR mode with
                ' Range_text "pF" and a primary type other than 4, vrangarr becomes 3. Because VB
                ' Or does not short-circuit, ReadSetupMeasurementType is called three times in the
                ' condition above.
                If Range_text = "mOhm" Then
                    vrangarr = 1
                ElseIf Range_text = "mΩ" Then
                    vrangarr = 1
                ElseIf Range_text = "nH" Then
                    vrangarr = 2
                ElseIf Range_text = "pF" Then
                    vrangarr = 3
                Else
                    vrangarr = 4
                End If
                ' Primary type 4 overrides the unit-based choice, so an impedance reading is
                ' always formatted in the resistance range.
                If _lcrInterface.ReadParamPrimaryType() = 4 Then  ' Impedance
                    vrangarr = 1
                End If
            ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_ESR Then
                ' ESR, DCR and continuity results are always resistances, so they use range 1
                ' whatever the unit text is.
                vrangarr = 1
            ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_DCR Then
                vrangarr = 1
            ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_CONTINUITY Then
                vrangarr = 1
            End If

            ' ModeStr is reused below as scratch text for many labels, so the circuit mode string
            ' is kept in Cxy for the label at y 92 and for DrawMiLcrScreen.
            ModeStr = CircuitModeString()
            Cxy = ModeStr

            ' Forms1 : Draw Screen / LCR_INTERFACE result
            ' ===========================================
            If _lcrInterface.GetMeasurementStatus() = 0 And _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) <> MSMS_MEASUREMENT_TYPE_DIODE And _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) <> 7 Then

                ' This branch draws live results when the status is 0 and the type is neither
                ' diode nor 7; the screen is cleared again before the circuit mode label is drawn.
                a.Clear(GUI_ScreenBackground)
                a.DrawString(Cxy, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 92))
                '-----------------------
                ' Additinal values 
                '-----------------------
                If _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_LCR Or _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_ESR Then 'Auto or Csr/Rc
                    ' A secondary value is shown only for inductor (nH) or capacitor (pF)
                    ' readings; ESR mode does not enter the resistance or Q/D choice.
                    If Range_text = "nH" Or Range_text = "pF" Then ' nH or pF    RS or RP or Q or D
                        If _lcrInterface.ReadSetupMeasurementType() <> MSMS_MEASUREMENT_TYPE_ESR Then
                            ' Secondary type 0 shows a resistance. Setup circuit type 0 lets the
                            ' measured circuit type decide (1 is series), setup type 1 forces Rs,
                            ' and any other setup value forces Rp.
                            If _lcrInterface.ReadSetupSecondaryType() = 0 Then '  where Q or D
                                If _lcrInterface.ReadSetupCircuitType() = 0 Then 'Auto select
                                    If _lcrInterface.ReadParamCircuitType() = 1 Then '  where RS or RP
                                        Fstr = "Rs= "
                                        ' Multiplying by 1000 expresses the resistance in
                                        ' milliohms, so that prefix step 0 matches the mΩ unit.
                                        d_val = Rs_val * 1000
                                    Else
                                        Fstr = "Rp= "
                                        d_val = Rp_val * 1000
                                    End If
                                ElseIf _lcrInterface.ReadSetupCircuitType() = 1 Then
                                    Fstr = "Rs= "
                                    d_val = Rs_val * 1000
                                Else
                                    Fstr = "Rp= "
                                    d_val = Rp_val * 1000
                                End If
                                pf = 0
                                ' Example: Rs_val 2500 gives d_val 2,500,000; dividing gives 2500
                                ' (pf 1) and then 2.5 (pf 2), so the text is "Rs= " with 2.5 and
                                ' "kΩ". The test is strictly greater, so exactly 1000 stays at the
                                ' lower unit. If pf goes past 3, Tstr stays Nothing and no unit is
                                ' appended.
                                While (d_val > 1000) ' make prefix
                                    d_val = d_val / 1000
                                    pf += 1
                                End While
                                Select Case pf
                                    Case 0
                                        Tstr = "mΩ"
                                    Case 1
                                        Tstr = "Ω"
                                    Case 2
                                        Tstr = "kΩ"
                                    Case 3
                                        Tstr = "MΩ"
                                End Select   ' make prefix
                            Else
                                ' With a non-zero secondary type, inductors show Q and capacitors
                                ' show D.
                                If (Range_text = "nH") Then
                                    Fstr = "Q= "
                                    d_val = Q_val
                                Else
                                    Fstr = "D= "
                                    d_val = Dissip_val
                                End If
                            End If
                        End If
                        ' When the measurement type is 1, Fstr is never set here, and theta is drawn
                        ' below in its place.
                        If Fstr <> Nothing Then
                            a.DrawString(Fstr + ValToString(d_val) + Tstr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                            ' sScore keeps the same secondary text so it can be passed to
                            ' DrawMiLcrScreen.
                            sScore = Fstr + ValToString(d_val) + Tstr
                        End If
                    ElseIf _lcrInterface.ReadParamPrimaryType() = 1 Or _lcrInterface.ReadParamPrimaryType() = 4 Then
                        ' Phase angle
                        a.DrawString(ComponentValueToString(Theta_val, 0, 4, True), New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                        ' Outside the nH/pF ranges, primary types 1 and 4 show the phase angle in
                        ' the secondary slot, formatted with range 4.
                        sScore = ComponentValueToString(Theta_val, 0, 4, True)
                    End If
                    ' In ESR mode, theta is written at the same position as the secondary value, and
                    ' sScore takes the theta text.
                    If _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_ESR Then   ' ESR
                        a.DrawString(ComponentValueToString(Theta_val, 0, 4, True), New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                        sScore = ComponentValueToString(Theta_val, 0, 4, True)
                    End If
                ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_SORTING Then   'Sorting
                    '------------------------------
                    ' Reference Value & Threeshhold 
                    '------------------------------
                    If m_passed = "PASS" Then
                        ' In sorting mode the background comes from m_passed, not from
                        ' GUI_ScreenBackground. This clear also wipes the circuit mode text drawn
                        ' at y 92, so it does not stay on the sorting screen.
                        a.Clear(GUI_ScrBg_PASS)
                        a.DrawString("PASS", New Font("Calibri", 28, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                    ElseIf m_passed = "FAIL" Then
                        a.Clear(GUI_ScrBg_FAIL)
                        a.DrawString("FAIL", New Font("Calibri", 28, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                    Else
                        a.Clear(GUI_ScrBg_IDLE)
                    End If
                    ' The reference value is formatted with cbPrimary.SelectedIndex as its range
                    ' index, not with vrangarr.
                    ModeStr = "Ref. " + ComponentValueToString(m_ref_value, 0, cbPrimary.SelectedIndex, True)
                    a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 66))

                    ' The tolerance is scaled by 100 for display as a percent; for example, a
                    ' tolerance of 0.05 shows as 5 %.
                    ModeStr = "Threshold= " + ValToString(100 * getTolerance()) + " %"
                    a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 88))
                    ' Relative deviation in percent. Example: m_value 110 with m_ref_value 100
                    ' gives (1.1 − 1) × 100 = 10. The two checks below limit the shown value to
                    ' ±1,000,000.
                    Dim val_diff As String = ((m_value / m_ref_value) - 1) * 100
                    If val_diff > 1000000 Then
                        val_diff = 1000000.0
                    End If
                    If val_diff < -1000000 Then
                        val_diff = -1000000.0
                    End If
                    ModeStr = "Diff.= " + val_diff + " %"
                    a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 110))
                ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_RECORDING Then 'Record mode
                    If _lcrInterface.GetMeasurementStatus() = 0 Then
                        ' Readings outside each range's window return at once, so they are not
                        ' counted. Example: fm 150 in the pF range is below 200 and is dropped.
                        ' That early return leaves only the cleared screen and circuit mode text
                        ' for this frame and skips the footer. Range 4 has no window.
                        Select Case vrangarr
                            Case 1 ' mOhm
                                If fm < 200 Or fm > 10000000000.0 Then
                                    Return
                                End If
                            Case 2 ' nH
                                If fm < 3.0 Or fm > 1000000000.0 Then
                                    Return
                                End If
                            Case 3 ' pF
                                If fm < 200 Or fm > 1000000000.0 Then
                                    Return
                                End If
                        End Select
                        ' GUI_Rec_Aver holds the running sum rather than the mean; the mean is
                        ' computed at display time as the sum divided by GUI_Rec_Count.
                        If GUI_Rec_Max < fm Then
                            GUI_Rec_Max = fm
                        End If
                        If GUI_Rec_Min > fm Then
                            GUI_Rec_Min = fm
                        End If
                        GUI_Rec_Aver += fm
                        GUI_Rec_Count += 1
                    End If

                    ' All three statistics are formatted with the current vrangarr.
                    a.DrawString("AVR.=" + ComponentValueToString(GUI_Rec_Aver / GUI_Rec_Count, 0, vrangarr, False) + "  MIN.= " + ComponentValueToString(GUI_Rec_Min, 0, vrangarr, False) + "  MAX.= " + ComponentValueToString(GUI_Rec_Max, 0, vrangarr, False), New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                    a.DrawString("Counter= " & GUI_Rec_Count, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(200, 92))
                    ' The range is saved so that the compensation screen, which does not compute
                    ' vrangarr, can still format the statistics.
                    GUI_Rec_Type = vrangarr
                ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_CONTINUITY Then 'continuity mode
                    ' isNewSortResult is consumed here, so the continuity PASS/FAIL banner is
                    ' drawn only on the frame in which a new result arrived.
                    If isNewSortResult Then
                        isNewSortResult = False
                        If m_passed = "PASS" Then
                            a.Clear(GUI_ScrBg_PASS)
                            a.DrawString("PASS", New Font("Calibri", 28, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                        ElseIf m_passed = "FAIL" Then
                            a.Clear(GUI_ScrBg_FAIL)
                            a.DrawString("FAIL", New Font("Calibri", 28, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                        End If
                    End If
                    ' The threshold is shown exactly as the text selected in
                    ' cbContinuityThreshold.
                    a.DrawString("Continuity threshold < " + cbContinuityThreshold.Text, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                End If
                ' Frequency
                If _lcrInterface.ReadSetupMeasurementType() <> MSMS_MEASUREMENT_TYPE_DCR Then
                    ' Index 0 is automatic and 1 to 5 are manual. Only the AF/MF label comes from
                    ' the index; the frequency text itself is Freq_text from the log, drawn
                    ' just to its right.
                    Select Case _lcrInterface.ReadSetupTestFrequency()
                        Case 0
                            ModeStr = "AF= "
                        Case 1
                            ModeStr = "MF= "
                        Case 2
                            ModeStr = "MF= "
                        Case 3
                            ModeStr = "MF= "
                        Case 4
                            ModeStr = "MF= "
                        Case 5
                            ModeStr = "MF= "
                    End Select
                    ' FreqStr joins the label and the logged frequency for DrawMiLcrScreen. On
                    ' this screen the two parts are drawn separately, at x 10 and x 54. For DCR,
                    ' FreqStr is never assigned in this path.
                    FreqStr = ModeStr + "  " + Freq_text
                    a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                    a.DrawString(Freq_text, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(54, 10))
                End If
                ' Main Value            just a text - "C" "V" "R" ...
                ' Cval Value            main value expession as string C=109.89sgh...
                If _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_LCR Or _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_SORTING Or _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_RECORDING Then ' AUTO or SHORT or record
                    ' The component symbol follows the same unit mapping as vrangarr, and primary
                    ' type 4 turns it into Z.
                    If Range_text = "mOhm" Then
                        cs = "R"
                    ElseIf Range_text = "mΩ" Then
                        cs = "R"
                    ElseIf Range_text = "nH" Then
                        cs = "L"
                    ElseIf Range_text = "pF" Then
                        cs = "C"
                    Else
                        cs = ""
                    End If
                    If _lcrInterface.ReadParamPrimaryType() = 4 Then 'if Impedance 
                        cs = "Z"
                    End If
                ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_ESR Then 'ESR or Rc
                    cs = "ESR"
                ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_DCR Then ' DCR
                    cs = "DCR"
                    ' Setting Range_text to mΩ for DCR means the nH/pF test for the
                    ' series/parallel marker further down cannot pass.
                    Range_text = "mΩ"
                ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_CONTINUITY Then ' Continuity mode
                    cs = "R "
                Else
                    cs = ""
                End If

                Cval = cs + "  "
                ' The symbol is drawn in bold at x 10; the formatted value follows at x 94 in
                ' regular weight.
                a.DrawString(cs, New Font("Calibri", 28, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 30))
                ' Circuit Value         circuit value as string  70.3nF
                If cs <> "" Then cs = ComponentValueToString(fm, 0, vrangarr, False)
                ' Cval ends up as the symbol, two spaces, then the value, and it is passed to
                ' DrawMiLcrScreen.
                Cval = Cval & cs
                a.DrawString(cs, New Font("Calibri", 28, FontStyle.Regular), Brushes.LightYellow, New PointF(94, 30))

                ' Latches the first PASS or FAIL test result. It stores the value text with the
                ' verdict, switches the background and starts the four-frame timeout. While
                ' GUI_PassValue is non-empty, no new result is latched; the stored text is also
                ' shown on the compensation screen.
                If GUI_PassValue = "" Then
                    Select Case mcidTestStatus
                        Case 1
                            cs &= "   PASS"
                            GUI_PassValue = cs
                            GUI_ScreenBackground = GUI_ScrBg_PASS
                            GUI_ScreenBackgroundTout = 4
                        Case 2
                            cs &= "   FAIL"
                            GUI_PassValue = cs
                            GUI_ScreenBackground = GUI_ScrBg_FAIL
                            GUI_ScreenBackgroundTout = 4
                    End Select
                Else
                    cs = GUI_PassValue
                End If
                ' Draws the banner for a background set here or on an earlier frame that is still
                ' inside its timeout.
                If GUI_ScreenBackground = GUI_ScrBg_PASS Then
                    a.DrawString("PASS", New Font("Calibri", 28, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                ElseIf GUI_ScreenBackground = GUI_ScrBg_FAIL Then
                    a.DrawString("FAIL", New Font("Calibri", 28, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                End If
                ' Circuit Type  series or parallel
                If (Range_text = "nH" Or Range_text = "pF") And _lcrInterface.ReadSetupMeasurementType() <> MSMS_MEASUREMENT_TYPE_ESR Then
                    ' The S or P marker follows the measured circuit type from
                    ' ReadParamCircuitType, not the setup choice, and is drawn small just under
                    ' the symbol.
                    If (_lcrInterface.ReadParamCircuitType() = 1) Then '  where RS or RP
                        CircSymb = "S"
                        ' is series
                        a.DrawString("S", New Font("s", 12, FontStyle.Bold), Brushes.LightYellow, New PointF(34, 54))
                    Else
                        ' is parallel
                        CircSymb = "P"
                        a.DrawString("P", New Font("s", 12, FontStyle.Bold), Brushes.LightYellow, New PointF(34, 54))
                    End If
                End If
                If useVisualProfile Then
                    ' Mirrors the same texts to the graphic interface: frequency, symbol with
                    ' value, secondary text, circuit mode and the S/P symbol.
                    fGraphicInterface.DrawMiLcrScreen(FreqStr, Cval, sScore, Cxy, CircSymb)
                End If
            ElseIf (_lcrInterface.GetMeasurementStatus() = 1) Then 'Under compensation
                ' During compensation in recording mode nothing here clears or redraws the screen,
                ' so only the footer and banner are drawn over the previous frame.
                If _lcrInterface.ReadSetupMeasurementType() <> MSMS_MEASUREMENT_TYPE_RECORDING Then 'record mode
                    a.Clear(GUI_ScreenBackground)
                    ' ModeStr still holds the circuit mode string from CircuitModeString at this
                    ' point, because nothing in this path has reassigned it.
                    a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 92))
                    If _lcrInterface.ReadSetupMeasurementType() <> MSMS_MEASUREMENT_TYPE_DCR Then
                        ' No logged frequency is used while compensating, so each frequency index
                        ' maps to a fixed label; automatic (index 0) is shown as 1kHz.
                        Select Case _lcrInterface.ReadSetupTestFrequency()
                            Case 0
                                ModeStr = "AF= 1kHz"
                            Case 1
                                ModeStr = "MF= 100Hz"
                            Case 2
                                ModeStr = "MF= 120Hz"
                            Case 3
                                ModeStr = "MF= 1kHz"
                            Case 4
                                ModeStr = "MF= 10kHz"
                            Case 5
                                ModeStr = "MF= 100kHz"
                        End Select
                        FreqStr = ModeStr
                        a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                    End If
                    ' Main Value            just a text - "C" "V" "R" ...
                    ' Cval Value            main value expession as string C=109.89sgh...
                    If _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_LCR Or _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_SORTING Or _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_RECORDING Or _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_CONTINUITY Then 'Auto
                        ' With no measured range available, the symbol comes from the setup
                        ' primary type instead, and 0 shows as "A".
                        Select Case _lcrInterface.ReadSetupPrimaryType()
                            Case 0
                                ModeStr = "A"
                            Case 1
                                ModeStr = "R"
                            Case 2
                                ModeStr = "L"
                            Case 3
                                ModeStr = "C"
                            Case 4
                                ModeStr = "Z"
                        End Select
                    ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_ESR Then 'ESR
                        ModeStr = "ESR"
                    ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_DCR Then
                        ModeStr = "DCR"
                    End If
                    a.DrawString(ModeStr, New Font("Calibri", 28, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 30))
                    If useVisualProfile Then
                        ' Only the frequency and the symbol are mirrored; the value, secondary and
                        ' circuit texts are passed as empty strings.
                        fGraphicInterface.DrawMiLcrScreen(FreqStr, ModeStr, "", "", "")
                    End If

                    ' A latched PASS/FAIL value from the live screen stays visible beside the
                    ' symbol while compensation runs.
                    If GUI_PassValue <> "" Then
                        ModeStr = GUI_PassValue
                        a.DrawString(ModeStr, New Font("Calibri", 28, FontStyle.Regular), Brushes.LightYellow, New PointF(74, 30))
                    End If

                    If _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_SORTING Then
                        a.DrawString("SORTING MODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                    ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_RECORDING Then 'Record mode
                        ' The count check prevents a division by zero before anything has been
                        ' recorded. The statistics use the range saved in GUI_Rec_Type on the last
                        ' live frame.
                        If GUI_Rec_Count > 0 Then
                            ModeStr = "AVR.=" + ComponentValueToString(GUI_Rec_Aver / GUI_Rec_Count, 0, GUI_Rec_Type, False)
                            ModeStr &= " Counter= " & GUI_Rec_Count
                            a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                            ModeStr = "MIN.= " + ComponentValueToString(GUI_Rec_Min, 0, GUI_Rec_Type, False)
                            ModeStr &= " MAX.= " + ComponentValueToString(GUI_Rec_Max, 0, GUI_Rec_Type, False)
                            a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 92))
                        Else
                            a.DrawString("RECORDING MODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                        End If
                    ElseIf _lcrInterface.ReadSetupMeasurementType() = MSMS_MEASUREMENT_TYPE_CONTINUITY Then 'continuity mode
                        a.DrawString("CONTINUITY MODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 68))
                    End If
                End If
            Else    'Return Status 
                ' This Else is reached for the diode type (or type 7) with status 0, or for any
                ' status other than 0 and 1. Only the diode types draw anything here; other types
                ' get just the footer.
                If _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = MSMS_MEASUREMENT_TYPE_DIODE Or _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) = 7 Then
                    a.Clear(GUI_ScreenBackground)

                    ' When CIL_GetSwSn returns below 119, ForwardCurrent is read as an integer
                    ' code: 0 is shown as SHORT, 3 as OPEN, and any other value as an orientation,
                    ' with 2 putting ANODE on top.
                    If (_lcrInterface.CIL_GetSwSn() < 119) Then
                        Dim dbv = CInt(_lcrInterface.ForwardCurrent())

                        If dbv = 0 Then
                            ModeStr = "SHORT"
                        ElseIf dbv = 3 Then
                            ModeStr = "OPEN"
                        Else
                            ModeStr = "V for.=" & _lcrInterface.ForwardVoltage() & " mV @  1mA"
                            a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 40))
                            ' Left Hand mode swaps the orientation codes. Example: code 2 becomes
                            ' 1 and CATHODE is drawn on top; any other non-short, non-open code
                            ' becomes 2.
                            If cbDisplayMode.Text = "Left Hand" Then
                                If dbv = 2 Then
                                    dbv = 1
                                Else
                                    dbv = 2
                                End If
                            End If
                            If dbv = 2 Then
                                a.DrawString("ANODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                                a.DrawString("CATHODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 90))
                            Else
                                a.DrawString("CATHODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                                a.DrawString("ANODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 90))
                            End If
                            ' Emptying ModeStr keeps the large draw below from writing anything
                            ' over the forward-voltage line.
                            ModeStr = ""
                        End If
                        a.DrawString(ModeStr, New Font("Calibri", 28, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 40))
                        ' Returning here skips the footer, which the diode types never show, and
                        ' the final banner.
                        Return
                    End If

                    ' This path reads forward and reverse voltage and current separately. The
                    ' currents are divided by 1000 below for the mA text.
                    Dim d_Vf = _lcrInterface.ForwardVoltage()
                    Dim d_If = _lcrInterface.ForwardCurrent()
                    Dim d_Vr = _lcrInterface.ReverseVoltage()
                    Dim d_Ir = _lcrInterface.ReverseCurrent()
                    Dim d_I As Single = 0
                    Dim d_Ir_I As Single = 0
                    Dim d_Vforv = d_Vf
                    Dim d_Vrev = d_Vr

                    pd_case = diode_case
                    diode_case = 3 'UNKNOWN
                    ' The first matching test decides the case. Example: both currents 800 with Vf
                    ' 50 and Vr 60 is a short. Vf 650 and Vr 80 with both currents above I_MIN
                    ' differ by 570, which is not below 400, so the part is forward-biased (case
                    ' 1). A current exactly equal to I_MIN matches no test, so the case stays 3
                    ' and is shown as SHORT.
                    If d_Vf = 0 And d_Vr = 0 Then
                        diode_case = 0 'open
                    Else
                        If d_If < I_MIN And d_Ir < I_MIN Then
                            diode_case = 0 'open
                        ElseIf d_If > 500 And d_Ir > 500 And d_Vf < 100 And d_Vr < 100 Then
                            diode_case = 3 ' sh
                        ElseIf d_If > I_MIN And d_Ir > I_MIN And Math.Abs(d_Vf - d_Vr) < 400 Then
                            diode_case = 3 ' sh
                        ElseIf d_If > I_MIN And d_Ir > I_MIN And d_Vf > d_Vr Then
                            diode_case = 1   'Vf CC1-, CC2+
                            d_I = d_If / 1000
                            d_Ir_I = d_Ir / 1000
                        ElseIf d_If > I_MIN And d_Ir > I_MIN And d_Vf < d_Vr Then
                            ' In case 2 the forward and reverse roles are swapped, so the first
                            ' line always describes the conducting direction and the second the
                            ' blocking one.
                            diode_case = 2   'Vr CC1+, CC2-
                            d_I = d_Ir / 1000
                            d_Ir_I = d_If / 1000
                            d_Vforv = d_Vrev
                            d_Vrev = d_Vf
                        ElseIf d_Vf > 100 And d_If > I_MIN And d_Ir < I_MIN Then
                            d_I = d_If / 1000
                            diode_case = 1   'Vf CC1-, CC2+
                        ElseIf d_Vr > 100 And d_If < I_MIN And d_Ir > I_MIN Then
                            ' Only the reverse direction conducts here, so its voltage and current
                            ' are shown as the forward pair, and d_Ir_I stays 0.
                            d_I = d_Ir / 1000
                            d_Vforv = d_Vrev
                            diode_case = 2   'Vr CC1+, CC2-
                        End If
                    End If
                    a.Clear(GUI_ScreenBackground)
                    If diode_case = 3 Then
                        ModeStr = "SHORT"
                    ElseIf diode_case = 0 Then
                        ModeStr = "OPEN"
                    Else
                        ' A current line is drawn only above 0.035 mA. In the one-direction cases
                        ' d_Ir_I stays 0, so the reverse line is left out.
                        If d_I > 0.035 Then
                            ModeStr = "V for.=" + d_Vforv.ToString + " mV @  I for.=" + d_I.ToString + " mA"
                            a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 40))
                        End If
                        If d_Ir_I > 0.035 Then
                            ModeStr = "V rev.=" + (d_Vrev).ToString + " mV @  I rev.=" + d_Ir_I.ToString + " mA"
                            a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 60))
                        End If
                        ' Normally case 2 puts ANODE on top; Left Hand mode inverts this so that
                        ' every case other than 2 puts ANODE on top.
                        If cbDisplayMode.Text = "Left Hand" Then
                            If diode_case <> 2 Then
                                a.DrawString("ANODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                                a.DrawString("CATHODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 90))
                            Else
                                a.DrawString("CATHODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                                a.DrawString("ANODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 90))
                            End If
                        Else
                            If diode_case = 2 Then
                                a.DrawString("ANODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                                a.DrawString("CATHODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 90))
                            Else
                                a.DrawString("CATHODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 10))
                                a.DrawString("ANODE", New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(10, 90))
                            End If
                        End If
                        ' Cleared so that the large draw below adds nothing over the voltage and
                        ' current lines.
                        ModeStr = ""
                    End If
                    a.DrawString(ModeStr, New Font("Calibri", 28, FontStyle.Bold), Brushes.LightYellow, New PointF(10, 40))
                End If
            End If

            '----------------
            ' Draw Footer 
            '----------------
            If _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) <> MSMS_MEASUREMENT_TYPE_DIODE And _lcrInterface.GetMeasurementSetup(MSM_SETUP_MEASUREMENT_TYPE) <> 7 Then
                If _lcrInterface.ReadInfoSound() = 0 Then
                    ModeStr = "SOUND OFF"
                Else
                    ModeStr = "SOUND ON"
                End If
                a.DrawString(ModeStr, New Font("Calibri", 14, FontStyle.Regular), Brushes.LightYellow, New PointF(300, 10))

                If _lcrInterface.ReadSetupMeasurementType() <> MSMS_MEASUREMENT_TYPE_DCR Then
                    ' Test voltage indexes 0 to 2 map to rms levels; DCR always shows the fixed DC
                    ' level.
                    Select Case _lcrInterface.ReadSetupTestVoltage()
                        Case 0
                            ModeStr = "1.0 Vrms"
                        Case 1
                            ModeStr = "0.5 Vrms"
                        Case 2
                            ModeStr = "0.2 Vrms"
                    End Select
                Else
                    ModeStr = "1.0 VDC"
                End If
                a.DrawString(ModeStr, New Font("Calibri", 18, FontStyle.Regular), Brushes.LightYellow, New PointF(160, 10))
            End If

            '----------------
            'PASS or  FAIL 
            '----------------
            If GUI_ScreenBackground = GUI_ScrBg_PASS Then
                a.DrawString("PASS", New Font("Calibri", 28, FontStyle.Bold), Brushes.White, New PointF(400, 20))
            Else
                If GUI_ScreenBackground = GUI_ScrBg_FAIL Then
                    a.DrawString("FAIL", New Font("Calibri", 28, FontStyle.Bold), Brushes.White, New PointF(400, 20))
                End If
            End If
        Catch ex As Exception

        Finally
            ' Disposing the graphics puts what was drawn on the screen at once.
            If a IsNot Nothing Then a.Dispose()
        End Try
    End Sub

End Class
