' Jobs 13 and 14: MultipleID profiles and testing a board from them.
Public Class ProfileTests
    Private form As ComponentTestForm
    ''' <summary>
    ''' Holds the saved profile and the exported results; Close deletes it with its contents.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "lcr-tests-profiles")

    <SetUp>
    Public Sub Open()
        Directory.CreateDirectory(folder)
        form = Meter.OpenMain("R 4.7k")
        ' The profile controls are on Settings tab 3.
        Meter.ShowTab(form, 3)
    End Sub

    <TearDown>
    Public Sub Close()
        Meter.CloseMain()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' primary picks the value box and unit list: 0 is R, 1 is L, 2 is C and 3 is R again;
    ''' tolerance index 4 is 5 %.
    ''' </summary>
    Private Sub Component(designator As String, primary As Integer, value As String, unit As Integer)
        form.cbMIPrimary.SelectedIndex = primary
        form.txbMIComponent.Text = designator
        Dim box As TextBox = {form.txbMIInputR, form.txbMIInputL, form.txbMIInputC, form.txbMIInputR}(primary)
        box.Text = value
        Dim units As ComboBox = {form.cbMIRUnit, form.cbMILUnit, form.cbMICUnit, form.cbMIRUnit}(primary)
        units.SelectedIndex = unit
        form.cbMITolerance.SelectedIndex = 4
        form.btSaveComponent.PerformClick()
    End Sub

    ' Creates a profile without a photo holding R1 (4.7 kOhm) and C1 (100 nF), 5 % each.
    Private Function TwoComponents() As DataTable
        ' No answers the box that New Profile raises, so the profile has no photo.
        Dialogs.Answer(DialogResult.No)
        form.btNewProfile.PerformClick()
        Component("R1", 0, "4.7", 2)
        ' Add Component opens the next row before C1 is entered.
        form.btAddComponent.PerformClick()
        Component("C1", 2, "100", 1)
        Return CType(form.ComponentGridView.DataSource, DataTable)
    End Function

    <Test>
    Public Sub ProfileIsBuiltSavedAndOpenedAgain()
        Dialogs.Answer(DialogResult.No)
        form.btNewProfile.PerformClick()
        Assert.IsTrue(form.btSaveComponent.Enabled)
        Dialogs.Answer()
        ' Saving without a designator is refused with a message; the next save is refused again
        ' because there is no value.
        form.btSaveComponent.PerformClick()
        Assert.Contains("Add component reference", Dialogs.Messages)
        form.txbMIComponent.Text = "R1"
        Dialogs.Answer()
        form.btSaveComponent.PerformClick()
        Assert.Contains("Enter component value", Dialogs.Messages)

        Dim table As DataTable = TwoComponents()
        Assert.AreEqual(2, table.Rows.Count)
        ' Columns as read here: 1 is the designator, 2 is R in ohms, 4 is C in nF, 6 is the type
        ' letter and 9 is the tolerance.
        Assert.AreEqual("R1", table.Rows(0)(1))
        Assert.AreEqual(4700.0F, table.Rows(0)(2))
        Assert.AreEqual("C", table.Rows(1)(6))
        Assert.AreEqual(100.0F, table.Rows(1)(4))
        Assert.AreEqual("5%", table.Rows(1)(9))
        Dialogs.Answer(DialogResult.No)
        form.btNewProfile.PerformClick()
        Assert.AreEqual(1, Meter.Field(form, "mIcomponentIndex"), "No keeps the profile and its row")
        ' Prev Comp moves to R1 and loads its fields back into the inputs.
        form.btMIPrevComp.PerformClick()
        Assert.AreEqual("R1", form.txbMIComponent.Text)
        Assert.AreEqual("4.7", form.txbMIInputR.Text)
        ' From R1, Add Component shows C1, the next existing row.
        form.btAddComponent.PerformClick()
        Assert.AreEqual("C1", form.txbMIComponent.Text)

        ' From the last row, Add Component opens a new row for L1 (primary 1, unit 1).
        form.btAddComponent.PerformClick()
        Component("L1", 1, "10", 1)
        Assert.AreEqual(3, table.Rows.Count)
        Dialogs.Answer()
        ' Delete removes one of the three rows and leaves firstComponentToTest at 1.
        form.btDeleteItem.PerformClick()
        Assert.AreEqual(2, table.Rows.Count)
        Assert.AreEqual(1, Meter.Field(form, "firstComponentToTest"), "Test All starts at the row left selected")

        Dim profile As String = Path.Combine(folder, "board.prf")
        Dialogs.Answer(profile)
        form.btSaveProfile.PerformClick()
        Assert.IsTrue(File.Exists(profile))
        ' Locking disables both Save Profile and Delete Item.
        form.chbProfileLock.Checked = True
        Assert.IsFalse(form.btSaveProfile.Enabled)
        Assert.IsFalse(form.btDeleteItem.Enabled)

        Dialogs.Answer(profile)
        form.btOpenProfile.PerformClick()
        ' The table is read again from the grid after opening the profile.
        table = CType(form.ComponentGridView.DataSource, DataTable)
        Assert.AreEqual(2, form.ComponentGridView.Rows.Count)
        Assert.AreEqual("C1", table.Rows(1)(1))
        StringAssert.EndsWith("board.prf", form.lbStatus.Text)
    End Sub

    ' Plays the person at the probes: once a component's result is in, its part is lifted off and
    ' the next one put on.
    Private Sub PartsInTurn(table As DataTable, parts() As String)
        ' The person runs on a separate thread because the test's own thread stays inside the Test
        ' All click until the run ends.
        Dim person As New Threading.Thread(
            Sub()
                For i As Integer = 0 To parts.Length - 1
                    Meter.Put(parts(i))
                    ' Column 0 is empty, as DBNull or Nothing, until the component's result is
                    ' written.
                    While IsDBNull(table.Rows(i)(0)) OrElse table.Rows(i)(0) Is Nothing
                        Threading.Thread.Sleep(50)
                    End While
                    Meter.Put("OPEN")
                    Threading.Thread.Sleep(800)
                Next
            End Sub)
        ' Marked as a background thread, so a thread still waiting does not keep the process
        ' alive.
        person.IsBackground = True
        person.Start()
    End Sub

    <Test>
    Public Sub TestAllWritesPassFailDeviationAndTime()
        Dim table As DataTable = TwoComponents()
        ' Prev Comp selects R1, the first row.
        form.btMIPrevComp.PerformClick()
        PartsInTurn(table, {"R 4.8k", "C 120n"})
        Dialogs.Answer()
        form.btTestAllComponents.PerformClick()
        Assert.AreEqual("PASS", table.Rows(0)(0))
        Assert.AreEqual("FAIL", table.Rows(1)(0))
        ' 4.8 kΩ deviates 2.13 % from 4.7 kΩ and passes at 5 %; 120 nF is (120 − 100) / 100 = 20 %
        ' off and fails. Column 10 holds the measured value, 14 the deviation and 15 the time.
        Assert.AreEqual(4800.0F, table.Rows(0)(10))
        Assert.AreEqual("20.0000%", table.Rows(1)(14))
        Assert.IsFalse(IsDBNull(table.Rows(1)(15)))
        Assert.IsTrue(Dialogs.Messages.Exists(Function(m) m.StartsWith("To save test results press EXPORT")))

        Dim csv As String = Path.Combine(folder, "results.csv")
        Dialogs.Answer(csv)
        form.btMIExport.PerformClick()
        Dim lines() As String = File.ReadAllLines(csv)
        ' The result export starts with Pass/Fail and writes R1's reference value of 4700.
        StringAssert.StartsWith("Pass/Fail,Comp.Des.,Ref.R(oHm)", lines(0))
        StringAssert.StartsWith("PASS,R1,4700", lines(1))

        form.btClearTestResults.PerformClick()
        table = CType(form.ComponentGridView.DataSource, DataTable)
        ' Clearing results empties the Pass/Fail cells but keeps both components.
        Assert.IsTrue(IsDBNull(table.Rows(0)(0)))
        Assert.AreEqual(2, form.ComponentGridView.Rows.Count)
    End Sub

    <Test>
    Public Sub TestSelectedStopsOnCancel()
        Dim table As DataTable = TwoComponents()
        ' With OPEN on the probes nothing is measured, so the run waits on frmMyMessage until the
        ' timer presses its Cancel after 1.5 s.
        Meter.Put("OPEN")
        Dim person As New Timer With {.Interval = 1500}
        AddHandler person.Tick, Sub()
                                    person.Stop()
                                    LCR_PC_IF.My.MyProject.Forms.frmMyMessage.btCancel.PerformClick()
                                End Sub
        person.Start()
        form.btTestSelectedComp.PerformClick()
        ' Cancel leaves C1's result empty and hides the message window.
        Assert.IsTrue(IsDBNull(table.Rows(1)(0)))
        Assert.IsFalse(LCR_PC_IF.My.MyProject.Forms.frmMyMessage.Visible)
    End Sub

    <Test>
    Public Sub EmptyProfileHasNothingToTestOrExport()
        Dialogs.Answer()
        ' Export is forced to enabled so that its handler runs with no data.
        form.btMIExport.Enabled = True
        form.btMIExport.PerformClick()
        Assert.Contains("No data to export.", Dialogs.Messages)
    End Sub
End Class
