' Jobs 16 and 17, and the rules that the readings on the screen rest on.
Public Class InterfaceTests
    ' A meter interface that has measured part with the given measurement type.
    Private Function Measured(part As String, Optional type As UInteger = 0) As LCR_INTERFACE
        ' Meter.Put writes the part into the probes file and sets LCR_PROBES to that file, so the
        ' interface created next measures this part.
        Meter.Put(part)
        Dim lcr As New LCR_INTERFACE()
        lcr.MSMSetup_SetMeasurementType(type)
        ' This first loop runs before Again, which runs the loop once more and then reads the
        ' values.
        lcr.CIL_TimerLoop250mS()
        Return Again(lcr)
    End Function

    ' Measures once more, as the main window's measureTimer does.
    Private Function Again(lcr As LCR_INTERFACE) As LCR_INTERFACE
        ' The status is set to 7 only when the loop reports CS_ON_MEASUREMENT; in any other state
        ' the values are read as they are.
        If lcr.CIL_TimerLoop250mS() = LCR_CIL.LCR_COMMANDS.CONNECTION_STATE.CS_ON_MEASUREMENT Then lcr.SetMeasurementStatus(7)
        lcr.GetPrimaryAndSecondaryValue2()
        Return lcr
    End Function

    Private Function Sort(lcr As LCR_INTERFACE, type As Integer, reference As Single, tolerance As Single, threshold As Single) As String
        ' passed starts as Nothing, so any verdict it holds is one that GetSortValues wrote.
        Dim freq As String = "", cm As String = "", unit As String = "", passed As String = Nothing
        Dim r, l, c, rs, rp, d, q, theta As Single?
        Dim value As Single
        ' A False return becomes "none", which keeps a missing pass rule apart from a FAIL
        ' verdict.
        If Not lcr.GetSortValues(type, reference, "", tolerance, threshold, freq, cm, r, l, c, rs, rp, d, q, theta, value, unit, passed) Then Return "none"
        Return passed
    End Function

    <Test>
    Public Sub SortingBoundsAreStrict()
        Dim lcr As LCR_INTERFACE = Measured("R 1k")
        ' A 1 kΩ reading is held as 1000000, the scale at which ComponentValueToString prints
        ' 4700000 as 4.7 k. Reference 500000 with tolerance 1.0 puts the upper bound at 500000 × 2
        ' = 1000000, equal to the reading, so the reading fails. Tolerance 1.5 raises the bound to
        ' 1250000, so the reading passes.
        Assert.AreEqual("FAIL", Sort(lcr, 4, 500000, 1.0, 0), "at the upper bound")
        Assert.AreEqual("PASS", Sort(lcr, 4, 500000, 1.5, 0))
        ' Reference 2000000 with tolerance 0.5 gives a lower bound of 2000000 × 0.5 = 1000000,
        ' again equal to the reading.
        Assert.AreEqual("FAIL", Sort(lcr, 4, 2000000, 0.5, 0), "at the lower bound")
    End Sub

    <Test>
    Public Sub ContinuityPassesOnlyBelowTheThreshold()
        Dim lcr As LCR_INTERFACE = Measured("R 1k", 6)
        ' The reading of 1000000 fails a threshold of 1000000 and passes one of 1000001, so
        ' continuity needs the reading to be strictly below the threshold.
        Assert.AreEqual("FAIL", Sort(lcr, 6, 0, 0, 1000000))
        Assert.AreEqual("PASS", Sort(lcr, 6, 0, 0, 1000001))
    End Sub

    <Test>
    Public Sub ReadingsWithoutARuleReturnFalse()
        ' A fresh interface has measured nothing, so GetSortValues returns False.
        Assert.AreEqual("none", Sort(New LCR_INTERFACE(), 4, 1, 1, 1), "nothing measured yet")
        Dim lcr As LCR_INTERFACE = Measured("R 1k")
        Assert.AreEqual("none", Sort(lcr, 0, 1, 1, 1), "LCRZ has no pass rule")
        Assert.AreEqual("none", Sort(lcr, 1, 1, 1, 1), "ESR")
        ' Sort type 4 judged the resistor in SortingBoundsAreStrict; once the primary type is
        ' changed and the part measured again, the same sort type gives no verdict.
        lcr.MSMSetup_SetPrimaryType(4)
        Again(lcr)
        Assert.AreEqual("none", Sort(lcr, 4, 1, 1, 1), "Z")
    End Sub

    <Test>
    Public Sub LogValuesFillTheColumnsOfTheType()
        Dim freq As String = "", cm As String = "", unit As String = ""
        Dim r, l, c, z, rs, rp, d, q, theta, esr, dcr As Single?
        Dim value As Single
        Dim lcr As LCR_INTERFACE = Measured("C 100n 0.2", 1)
        ' For type 1 the ESR column carries the part's 0.2 while C stays empty, so only the type's
        ' own columns are filled.
        Assert.IsTrue(lcr.GetLogValues(1, freq, cm, r, l, c, z, rs, rp, d, q, theta, esr, dcr, value, unit))
        Assert.AreEqual(0.2F, esr.Value, 0.0001)
        Assert.IsFalse(c.HasValue)
        lcr = Measured("L 10u 0.05")
        ' The new secondary type takes effect only after Again measures once more.
        lcr.MSMSetup_SetSecondaryType(1)
        Again(lcr)
        Assert.IsTrue(lcr.GetLogValues(0, freq, cm, r, l, c, z, rs, rp, d, q, theta, esr, dcr, value, unit))
        Assert.AreEqual(10.0F, l.Value, 0.001)
        ' Q = 2π × 1000 × 10 µH / 0.05 = 0.0628 / 0.05 ≈ 1.257, at the 1 kHz the reading reports.
        Assert.AreEqual(2 * Math.PI * 1000 * 0.00001 / 0.05, q.Value, 0.01)
        Assert.AreEqual("SERIES", cm)
        Assert.AreEqual("1kHz", freq)
    End Sub

    <Test>
    Public Sub ValuesAreShownInTheirUnits()
        Using form As New ComponentTestForm()
            ' The third argument picks the scale: 1 is R in mΩ, 2 is L in nH, 3 is C in pF and 4
            ' is an angle in degrees. True adds the name and "= " in front. So 4700000 mΩ prints
            ' as 4.7000 kΩ, 10000 nH as 10.000 uH and 100000 pF as 100.00 nF.
            Assert.AreEqual("R= 4.7000 k" & ChrW(937), form.ComponentValueToString(4700000, 0, 1, True))
            Assert.AreEqual("12.500 m" & ChrW(937), form.ComponentValueToString(12.5, 0, 1, False))
            Assert.AreEqual("L= 10.000 uH", form.ComponentValueToString(10000, 0, 2, True))
            ' A negative inductance of -200 is shown as zero.
            Assert.AreEqual("0.0000 nH", form.ComponentValueToString(-200, 0, 2, False))
            Assert.AreEqual("C= 100.00 nF", form.ComponentValueToString(100000, 0, 3, True))
            ' 1.0E+12 pF reaches the farad range and prints as 1.0000 F.
            Assert.AreEqual("1.0000 F", form.ComponentValueToString(1.0E+12F, 0, 3, False))
            Assert.AreEqual(ChrW(415) & "= 45.000  " & ChrW(176), form.ComponentValueToString(45, 0, 4, True))
        End Using
    End Sub

    <Test>
    Public Sub JsonTextIsReadOrEmpty()
        Dim file As String = Path.Combine(Path.GetTempPath(), "lcr-tests.json")
        IO.File.WriteAllText(file, "{""a"": 1}")
        Assert.AreEqual("{""a"": 1}", New JsonHelper().readJsonString(file))
        IO.File.Delete(file)
        ' Once the file is gone, readJsonString returns an empty string instead of failing.
        Assert.AreEqual("", New JsonHelper().readJsonString(file))
    End Sub

    <Test>
    Public Sub FramedCommandIsAcknowledged()
        Meter.Put("R 1k")
        Dim lcr As New LCR_INTERFACE()
        Assert.IsTrue(lcr.TestMessage())
        Dim reply As Byte
        lcr.SetArgumentUInt32(&H12345678UI)
        Assert.AreEqual(0, lcr.SendMessage(LCR_INTERFACE.GET_MSM_SETUP, reply))
        Assert.AreEqual(&H20, reply, "ACK: the frame's check bytes were right")
        ' Byte 7 of the exchange buffer must equal &HA5 Xor 8 Xor &H20.
        Assert.AreEqual(&HA5 Xor 8 Xor &H20, lcr.txrxBuff(7))
        ' TestMessage and SendMessage make two exchanges, and neither is counted as an error.
        Assert.AreEqual(2, lcr.GetNumCom())
        Assert.AreEqual(0, lcr.GetNumErr())
    End Sub
End Class
