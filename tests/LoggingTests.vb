' Jobs 9 and 10: logging readings into the grid and exporting them.
Public Class LoggingTests
    ''' <summary>
    ''' The main window opened in Open; each test uses it and Close shuts it.
    ''' </summary>
    Private form As ComponentTestForm

    <SetUp>
    Public Sub Open()
        ' Every test starts with the window open, one measureTimer tick already run and 4.7 kΩ on
        ' the probes.
        form = Meter.OpenMain("R 4.7k")
    End Sub

    <TearDown>
    Public Sub Close()
        Meter.CloseMain()
    End Sub

    ''' <summary>
    ''' One reading is one measureTimer tick followed by one readTimer tick; times repeats that pair
    ''' with the same part.
    ''' </summary>
    Private Sub Log(part As String, Optional times As Integer = 1)
        Meter.Put(part)
        For i As Integer = 1 To times
            Meter.Tick(form.measureTimer)
            Meter.Tick(form.readTimer)
        Next
    End Sub

    Private Function Rows() As Integer
        ' The count comes from the DataTable behind the grid.
        Return CType(form.ComponentGridView.DataSource, DataTable).Rows.Count
    End Function

    <Test>
    Public Sub ContinuousLoggingHoldAndClear()
        form.txbCompDesignator.Text = "R7"
        ' Starting flips the button to "Stop Logging"; each Log after that adds one row.
        form.btStartLogging.PerformClick()
        Assert.AreEqual("Stop Logging", form.btStartLogging.Text)
        Log("R 4.7k")
        Log("C 100n")
        Dim table As DataTable = CType(form.ComponentGridView.DataSource, DataTable)
        Assert.AreEqual(2, table.Rows.Count)
        ' The grid stores 4700 in ohms and 100 in nF, and the designator typed before starting is
        ' written into each row.
        Assert.AreEqual(4700.0F, table.Rows(0)("R(Ω)"))
        Assert.AreEqual("R7", table.Rows(0)("Designator"))
        Assert.AreEqual(100.0F, table.Rows(1)("C(nF)"))
        ' While held, a reading adds no row; the second click resumes, and the next reading adds
        ' the third row.
        form.btHold.PerformClick()
        Log("R 1k")
        Assert.AreEqual(2, Rows())
        form.btHold.PerformClick()
        Log("R 1k")
        Assert.AreEqual(3, Rows())
        form.btStartLogging.PerformClick()
        ' After stopping, Clear is enabled; clicking it empties the table and puts the button text
        ' back.
        Assert.IsTrue(form.btClear.Enabled)
        form.btClear.PerformClick()
        Assert.AreEqual(0, Rows())
        Assert.AreEqual("Start Logging", form.btStartLogging.Text)
    End Sub

    <Test>
    Public Sub CountModeStopsAtTheCount()
        ' In mode 1 with a count of 2, the third reading is not logged and the button reads
        ' "Finish Logging".
        form.cbLoggingMode.SelectedIndex = 1
        form.nudLoggingCount.Value = 2
        form.btStartLogging.PerformClick()
        Log("R 4.7k", 3)
        Assert.AreEqual(2, Rows())
        Assert.AreEqual("Finish Logging", form.btStartLogging.Text)
    End Sub

    <Test>
    Public Sub KeyModeLogsOnR()
        ' In mode 2, readings alone add nothing; an R key press raised through OnKeyDown logs one
        ' row.
        form.cbLoggingMode.SelectedIndex = 2
        form.btStartLogging.PerformClick()
        Log("R 4.7k", 2)
        Assert.AreEqual(0, Rows())
        Meter.Raise(form, "OnKeyDown", New KeyEventArgs(Keys.R))
        Assert.AreEqual(1, Rows())
    End Sub

    <Test>
    Public Sub DataFilterDropsAReadingThatJumps()
        ' With filter 5, three equal 4.7 kΩ readings give two rows and the jump to 10 kΩ adds
        ' none, so the second row still holds 4700.
        form.cbDataFilter.SelectedIndex = 5
        form.btStartLogging.PerformClick()
        Log("R 4.7k", 3)
        Log("R 10k")
        Assert.AreEqual(2, Rows())
        Assert.AreEqual(4700.0F, CType(form.ComponentGridView.DataSource, DataTable).Rows(1)("R(Ω)"))
    End Sub

    <Test>
    Public Sub SortingAndContinuityLogToTheSortTable()
        ' The sort settings live on Settings tab 1; ShowTab raises the mouse-up that the window
        ' acts on when the tab changes.
        Meter.ShowTab(form, 1)
        form.txbInputR.Text = "4.7"
        form.cbRUnit.SelectedIndex = 2
        form.cbMeasurementType.SelectedIndex = 4
        Meter.ShowTab(form, 0)
        form.btStartLogging.PerformClick()
        Log("R 4.7k")
        Dim table As DataTable = CType(form.ComponentGridView.DataSource, DataTable)
        ' With a sort type chosen, the table gains a Pass/Fail column, and 4.7 kΩ passes against
        ' the entered 4.7.
        Assert.IsTrue(table.Columns.Contains("Pass/Fail"))
        Assert.AreEqual("PASS", table.Rows(0)("Pass/Fail"))
        form.btStartLogging.PerformClick()
        Dim csv As String = Path.Combine(Path.GetTempPath(), "lcr-tests-sort-" & Guid.NewGuid().ToString("N") & ".csv")
        ' The queued path answers the save dialog that Export opens.
        Dialogs.Answer(csv)
        form.btExport.PerformClick()
        ' In this header Rs(oHm) follows C(nF) directly, without the Z(oHm) column that the plain
        ' export has there.
        StringAssert.StartsWith("Time,Designator,Mode,Freq,Circuit Mode,R(oHm),L(uH),C(nF),Rs(oHm),Rp(oHm),D,", File.ReadAllLines(csv)(0))
        File.Delete(csv)
    End Sub

    <Test>
    Public Sub ExportWritesTheShownTableWithRenamedUnits()
        Dim csv As String = Path.Combine(Path.GetTempPath(), "lcr-tests-export-" & Guid.NewGuid().ToString("N"))
        ' An empty answer list clears Messages, so the check below sees only the box from this
        ' export.
        Dialogs.Answer()
        form.btStartLogging.PerformClick()
        ' Starting and stopping at once leaves no rows, and Export reports "No data to export.".
        form.btStartLogging.PerformClick()
        form.btExport.PerformClick()
        Assert.Contains("No data to export.", Dialogs.Messages)

        form.btClear.PerformClick()
        form.btStartLogging.PerformClick()
        Log("R 4.7k")
        form.txbCompDesignator.Text = "L1, L2"
        Log("L 10u")
        form.btStartLogging.PerformClick()
        ' A path under /proc cannot be written, so the save fails with a message and the rows
        ' stay.
        Dialogs.Answer("/proc/lcr-tests.csv")
        form.btExport.PerformClick()
        Assert.Contains("Fail to save data", Dialogs.Messages)
        Assert.AreEqual(2, Rows(), "a failed save keeps the rows")
        Dialogs.Answer(csv)
        form.btExport.PerformClick()
        ' The dialog was given a name with no extension, and the file is written with ".csv"
        ' added.
        csv &= ".csv"
        Dim lines() As String = File.ReadAllLines(csv)
        File.Delete(csv)
        ' One header line and one line per logged row; the Ω in the column names is written as
        ' oHm.
        Assert.AreEqual(3, lines.Length)
        StringAssert.StartsWith("Time,Designator,Mode,Freq,Circuit Mode,R(oHm),L(uH),C(nF),Z(oHm),Rs(oHm),Rp(oHm),D,Q,Thetta(deg.),ESR(oHm),DCR(oHm)", lines(0))
        Assert.AreEqual("4700", lines(1).Split(","c)(5))
        StringAssert.Contains(",""L1, L2"",", lines(2))
        ' Splitting on every comma also splits the quoted "L1, L2" into two fields, so L(uH),
        ' header field 6, lands at field 7 on this line.
        Assert.AreEqual("10", lines(2).Split(","c)(7))
        ' A successful export empties the table.
        Assert.AreEqual(0, Rows())
    End Sub
End Class
