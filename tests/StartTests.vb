' Job 1: start and connect.
Public Class StartTests
    <Test>
    Public Sub MainWindowConnectsAndFillsTheVersion()
        Dim form As ComponentTestForm = Meter.OpenMain("R 4.7k")
        ' Finally closes the main window even when an assertion fails, so it is not left open for
        ' the tests that follow.
        Try
            Assert.AreEqual("Hardware version: 1.10", form.lbHardwareV.Text)
            Assert.AreEqual("Software version: 1.21", form.lbSoftwareV.Text)
            StringAssert.StartsWith("Device Model: ", form.lbDeviceModel.Text)
            Assert.AreEqual(2, form.cbContrast.SelectedIndex)
            Assert.IsNull(Meter.Field(form, "GUI_Message_p"))

            ' With no part on the meter, one tick sets the status message that was still null
            ' right after opening.
            Meter.Put(Nothing)
            Meter.Tick(form.measureTimer)
            Assert.AreEqual("WAITING FOR CONNECTION", Meter.Field(form, "GUI_Message_p"))
        Finally
            Meter.CloseMain()
        End Try
    End Sub
End Class
