' Jobs 2 to 8: the readings on the screen for each measurement type.
Public Class ReadingTests
    ''' <summary>
    ''' A fresh window is used for each test. SetUp opens it with a 4.7 kΩ resistor and shows tab 1,
    ''' and TearDown closes it, so setup changes made in one test do not carry into the next.
    ''' </summary>
    Private form As ComponentTestForm

    <SetUp>
    Public Sub Open()
        form = Meter.OpenMain("R 4.7k")
        Meter.ShowTab(form, 1)
    End Sub

    <TearDown>
    Public Sub Close()
        Meter.CloseMain()
    End Sub

    ''' <summary>
    ''' Each call sets the part, runs exactly one measure-timer tick and returns the screen reading,
    ''' so every reading in these tests comes from a single tick.
    ''' </summary>
    Private Function Measure(part As String) As String
        Meter.Put(part)
        Meter.Tick(form.measureTimer)
        Return Meter.Reading(form)
    End Function

    <Test>
    Public Sub LiveReadingFollowsThePart()
        ' Units are scaled to the smallest shown: 4.7 kΩ is 4.7E+06 mΩ, 100 nF is 1E+05 pF and 10
        ' µH is 1E+04 nH. The 0.05 after the inductance is not part of this reading.
        Assert.AreEqual("4.7E+06 mOhm", Measure("R 4.7k"))
        Assert.AreEqual("1E+05 pF", Measure("C 100n"))
        Assert.AreEqual("1E+04 nH", Measure("L 10u 0.05"))
    End Sub

    <Test>
    Public Sub SetupChangesGoToTheMeterAndAutosetRestoresThem()
        Measure("C 100n")
        form.cbPrimary.SelectedIndex = 4
        form.cbFreq.SelectedIndex = 5
        ' 15.92 Ω matches 1/(2πfC) for 100 nF at 100 kHz, so primary index 4 with frequency index
        ' 5 shows an impedance in mΩ instead of the capacitance.
        Assert.AreEqual("1.592E+04 mOhm", Measure("C 100n"))
        Assert.AreEqual(4, Meter.Lcr(form).ReadParamPrimaryType())
        form.cbPrimary.SelectedIndex = 3
        form.cbCircuit.SelectedIndex = 1
        form.cbSecondary.SelectedIndex = 1
        ' With circuit index 1 and secondary index 1, the part's third field leaves the
        ' capacitance reading at 1E+05 pF.
        Assert.AreEqual("1E+05 pF", Measure("C 100n 1"))
        Assert.AreEqual(1, Meter.Lcr(form).ReadParamCircuitType())

        ' Autoset resets both the form's primary choice and the meter's test frequency, and the
        ' next resistor reading is back in mΩ.
        form.btAutoSet.PerformClick()
        Assert.AreEqual(0, form.cbPrimary.SelectedIndex)
        Assert.AreEqual(0, Meter.Lcr(form).ReadSetupTestFrequency())
        Assert.AreEqual("4.7E+06 mOhm", Measure("R 4.7k"))
    End Sub

    <Test>
    Public Sub EsrAndDcrReadTheSeriesAndTheDirectResistance()
        form.cbMeasurementType.SelectedIndex = 1
        ' In ESR mode the reading is the part's third field: 0.2 Ω shows as 200 mΩ, and the
        ' secondary value beside it is the −90° phase of a capacitor.
        Assert.AreEqual("200 mOhm", Measure("C 100n 0.2"))
        Assert.AreEqual(-90.0, Meter.Field(Meter.Lcr(form), "m_secondary_value"), 0.1, "θ beside the ESR")
        form.cbMeasurementType.SelectedIndex = 2
        Assert.AreEqual("50 mOhm", Measure("L 10u 0.05"))
        ' Passing 2 reads the same DCR value by the path logging uses.
        Assert.AreEqual("50 mOhm", Meter.Reading(form, 2), "the DCR as logging reads it")
        ' A capacitor's DCR reads 1E+11 mΩ, that is 1E+08 Ω, and not its 0.2 Ω series resistance.
        Assert.AreEqual("1E+11 mOhm", Measure("C 100n 0.2"))
    End Sub

    ' The widths of the screen's top label, middle line and bottom label.
    Private Function Diode(part As String) As Integer()
        Meter.Put(part)
        Meter.Tick(form.measureTimer)
        Threading.Thread.Sleep(100)
        Return {Meter.LitWidth(form, 12, 34), Meter.LitWidth(form, 46, 80), Meter.LitWidth(form, 92, 114)}
    End Function

    <Test>
    Public Sub DiodeShowsOpenShortOrItsPolarity()
        form.cbMeasurementType.SelectedIndex = 3
        Dim forward() As Integer = Diode("D 0.65")
        ' CATHODE has seven letters and ANODE five, so a wider top band means CATHODE is on top
        ' for a forward part.
        Assert.Greater(forward(0), forward(2), "CATHODE above ANODE")
        Assert.Greater(forward(1), 0)
        Dim reverse() As Integer = Diode("D -0.65")
        Assert.Less(reverse(0), reverse(2), "ANODE above CATHODE")
        Meter.ShowTab(form, 2)
        form.cbDisplayMode.SelectedIndex = 1
        ' In Left Hand mode a reversed part lights the same widths as a forward part does in the
        ' normal mode.
        Assert.AreEqual(forward, Diode("D -0.65"), "Left Hand swaps the labels")
        form.cbDisplayMode.SelectedIndex = 0
        Dim shorted() As Integer = Diode("SHORT")
        Dim open() As Integer = Diode("OPEN")
        ' Widths cannot be negative, so a zero sum means neither SHORT nor OPEN lights the top
        ' label.
        Assert.AreEqual(0, shorted(0) + open(0))
        Assert.Greater(shorted(1), open(1), "SHORT is wider than OPEN")
    End Sub

    ''' <summary>
    ''' Unlike Measure, a read-timer tick follows the measure tick, and the result is the form's
    ''' m_passed field, not the screen text.
    ''' </summary>
    Private Function Sorted(part As String) As String
        Meter.Put(part)
        Meter.Tick(form.measureTimer)
        Meter.Tick(form.readTimer)
        Return CStr(Meter.Field(form, "m_passed"))
    End Function

    <Test>
    Public Sub SortingPassesWithinTheToleranceOfTheReference()
        form.txbInputR.Text = ""
        ' Answer is called before each step expected to raise a message, and the test then looks
        ' for its text in Messages.
        Dialogs.Answer()
        ' Switching to sorting while the reference box is empty is what raises the invalid-number
        ' message.
        form.cbMeasurementType.SelectedIndex = 4
        Assert.Contains("Please input valid number", Dialogs.Messages)
        form.txbInputR.Text = "4.7"
        form.cbRUnit.SelectedIndex = 2
        form.btSaveInputR.PerformClick()
        form.cbTolerance.SelectedIndex = 2
        ' With unit index 2 the 4.7 reference is in kΩ. 4.8k is 2.1% off and passes, while 5k is
        ' 6.4% off and fails, so tolerance index 2 lies between those.
        Assert.AreEqual("PASS", Sorted("R 4.8k"))
        Assert.AreEqual("FAIL", Sorted("R 5k"))
        form.txbInputR.Text = "abc"
        Dialogs.Answer()
        form.btSaveInputR.PerformClick()
        Assert.Contains("Please input valid number", Dialogs.Messages)
        form.txbInputL.Text = "10"
        form.cbLUnit.SelectedIndex = 1
        form.cbPrimary.SelectedIndex = 2
        form.cbSecondary.SelectedIndex = 1
        Sorted("L 10u 0.05")
        ' 1.2566 is ωL/R = 2π·1000·10 µH / 0.05 Ω, which is this part's Q at 1 kHz, checked as the
        ' inverse of the D shown as secondary.
        Assert.AreEqual(1.2566, CDbl(Meter.Field(form, "_qualityFactor")), 0.001, "Q is 1/D")
    End Sub

    <Test>
    Public Sub RecordingKeepsMinimumMaximumAndCount()
        form.cbMeasurementType.SelectedIndex = 5
        ' Entering recording mode forces primary index 1.
        Assert.AreEqual(1, form.cbPrimary.SelectedIndex)
        Assert.IsTrue(form.btStartStopRecording.Visible)
        form.btStartStopRecording.PerformClick()
        Assert.AreEqual("Pause Recording", form.btStartStopRecording.Text)
        Measure("R 1k")
        Measure("R 3k")
        ' Count, minimum and maximum hold mΩ values: 1k gives 1E+06 and 3k gives 3E+06.
        Assert.AreEqual(2, Meter.Field(form, "GUI_Rec_Count"))
        Assert.AreEqual(1000000.0F, Meter.Field(form, "GUI_Rec_Min"))
        Assert.AreEqual(3000000.0F, Meter.Field(form, "GUI_Rec_Max"))
        form.btStartStopRecording.PerformClick()
        Assert.AreEqual("Resume Recording", form.btStartStopRecording.Text)
    End Sub

    <Test>
    Public Sub ContinuityPassesBelowTheThresholdWithTheSoundOn()
        form.cbSound.SelectedIndex = 0
        form.cbMeasurementType.SelectedIndex = 6
        ' Continuity mode turns the meter's sound on (1), even though sound index 0 was picked
        ' just before.
        Assert.AreEqual(1, Meter.Lcr(form).ReadInfoSound())
        form.cbContinuityThreshold.SelectedIndex = 3
        ' 5 Ω passes and 10 Ω fails, so threshold index 3 lies above 5 Ω and at most 10 Ω. An open
        ' circuit fails too.
        Assert.AreEqual("PASS", Sorted("R 5"))
        Assert.AreEqual("FAIL", Sorted("R 10"))
        Assert.AreEqual("FAIL", Sorted("OPEN"))
    End Sub
End Class
