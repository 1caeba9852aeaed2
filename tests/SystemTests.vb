' Jobs 11 and 12: the System tab's options and the open/short calibration.
Public Class SystemTests
    ''' <summary>
    ''' Options chosen here are saved and come back on the next opening, so TearDown runs System
    ''' Autoset before closing to keep them out of other tests.
    ''' </summary>
    Private form As ComponentTestForm

    <SetUp>
    Public Sub Open()
        form = Meter.OpenMain("R 4.7k")
        Meter.ShowTab(form, 2)
    End Sub

    <TearDown>
    Public Sub Close()
        form.btSystemAutoset.PerformClick()
        Meter.CloseMain()
    End Sub

    <Test>
    Public Sub OptionsGoToTheMeterAndAreRemembered()
        Dim info As UInteger
        form.cbDisplayMode.SelectedIndex = 1
        ' Contrast index 5 reaches the meter as 7, sound index 0 as 0 and timeout index 3 as 3.
        ' Speed index 2 becomes test speed 3 and a 2000 ms measure timer.
        form.cbContrast.SelectedIndex = 5
        form.cbSound.SelectedIndex = 0
        form.cbTimeout.SelectedIndex = 3
        form.cbSpeed.SelectedIndex = 2
        Assert.AreEqual(1, Meter.Lcr(form).ReadInfoDispMode())
        Assert.AreEqual(0, Meter.Lcr(form).ReadInfoSound())
        Meter.Lcr(form).SYSInfo_GetDisplayContrast(info)
        Assert.AreEqual(7UI, info)
        Meter.Lcr(form).SYSInfo_GetTimeout(info)
        Assert.AreEqual(3UI, info)
        Assert.AreEqual(3, Meter.Lcr(form).ReadSetupTestSpeed())
        Assert.AreEqual(2000, form.measureTimer.Interval)

        Meter.CloseMain()
        ' Reload replaces the in-memory settings with the stored ones, so the reopened form shows
        ' what was actually saved.
        LCR_PC_IF.My.MySettings.Default.Reload()
        form = Meter.OpenMain("R 4.7k")
        Assert.AreEqual(1, form.cbDisplayMode.SelectedIndex)
        Assert.AreEqual(5, form.cbContrast.SelectedIndex)
        Meter.Lcr(form).SYSInfo_GetDisplayContrast(info)
        Assert.AreEqual(7UI, info, "the stored contrast goes to the meter")
        Assert.AreEqual(0, form.cbSound.SelectedIndex)
        Assert.AreEqual(1, Meter.Lcr(form).ReadInfoDispMode())

        Meter.ShowTab(form, 2)
        ' System Autoset restores display mode 0, contrast index 2 and sound on.
        form.btSystemAutoset.PerformClick()
        Assert.AreEqual(0, form.cbDisplayMode.SelectedIndex)
        Assert.AreEqual(2, form.cbContrast.SelectedIndex)
        Assert.AreEqual(1, Meter.Lcr(form).ReadInfoSound())
    End Sub

    <Test>
    Public Sub DisplayTurnsOffAndOn()
        form.btDisplayOnOff.PerformClick()
        Assert.AreEqual("Turn Display On", form.btDisplayOnOff.Text)
        ' Turning the display off also stops the measure timer, and turning it on starts the timer
        ' again.
        Assert.IsFalse(form.measureTimer.Enabled)
        form.btDisplayOnOff.PerformClick()
        Assert.AreEqual("Turn Display Off", form.btDisplayOnOff.Text)
        Assert.IsTrue(form.measureTimer.Enabled)
    End Sub

    ''' <summary>
    ''' Puts the part, arms a dialog answer, clicks the given calibration button and returns
    ''' calibration config value 15 as the outcome.
    ''' </summary>
    Private Function Calibrate(button As Button, part As String) As UInteger
        Meter.Put(part)
        Dialogs.Answer()
        button.PerformClick()
        Return Meter.Lcr(form).GetCalConfig(15)
    End Function

    <Test>
    Public Sub CalibrationPassesOnlyWithTheProbesAsAsked()
        ' A matching probe state (OPEN for open, SHORT for short) gives 3 or 8, and a mismatch
        ' gives 4 or 9. Only one message is recorded after the first run.
        Assert.AreEqual(3UI, Calibrate(form.btOpenCalibration, "OPEN"))
        Assert.AreEqual(1, Dialogs.Messages.Count)
        Assert.AreEqual(4UI, Calibrate(form.btOpenCalibration, "R 4.7k"))
        Assert.AreEqual(8UI, Calibrate(form.btShortCalibration, "SHORT"))
        Assert.AreEqual(9UI, Calibrate(form.btShortCalibration, "OPEN"))
    End Sub
End Class
