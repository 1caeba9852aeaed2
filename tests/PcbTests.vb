Imports System.Drawing.Imaging

' Job 15: the PCB window, with a profile made from a photo.
Public Class PcbTests
    Private form As ComponentTestForm
    Private pcb As frmGraphicInterface
    ''' <summary>
    ''' Holds the photo and the saved profile; Open creates it and Close deletes it with its
    ''' contents.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "lcr-tests-pcb")

    <SetUp>
    Public Sub Open()
        Directory.CreateDirectory(folder)
        ' The screen's own pointer stays off the photo, so only the test moves the mouse there.
        Cursor.Position = New Point(Screen.PrimaryScreen.Bounds.Right - 1, Screen.PrimaryScreen.Bounds.Bottom - 1)
        ' A blank 1600 × 1200 JPEG serves as the board photo; its width is the base that the zoom
        ' checks scale.
        Dim photo As String = Path.Combine(folder, "board.jpg")
        Using board As New Bitmap(1600, 1200)
            board.Save(photo, ImageFormat.Jpeg)
        End Using
        form = Meter.OpenMain("R 4.7k")
        Meter.ShowTab(form, 3)
        ' Yes answers the box that New Profile raises, and the photo path then answers the file
        ' dialog.
        Dialogs.Answer(DialogResult.Yes, photo)
        form.btNewProfile.PerformClick()
        ' The PCB window is read from the main window's private field fGraphicInterface.
        pcb = CType(Meter.Field(form, "fGraphicInterface"), frmGraphicInterface)
    End Sub

    <TearDown>
    Public Sub Close()
        pcb.Hide()
        Meter.CloseMain()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Mouse events go straight to the photo box through its protected raisers, in photo
    ''' coordinates.
    ''' </summary>
    Private Sub Mouse(raiser As String, button As MouseButtons, x As Integer, y As Integer)
        Meter.Raise(pcb.picPcbIm, raiser, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' A move with no button comes first, then press, drag and release; the checks show the
    ''' selection stored as the rectangle (x, y, width, height).
    ''' </summary>
    Private Sub Drag(x As Integer, y As Integer, width As Integer, height As Integer)
        Mouse("OnMouseMove", MouseButtons.None, x, y)
        Mouse("OnMouseDown", MouseButtons.Left, x, y)
        Mouse("OnMouseMove", MouseButtons.Left, x + width, y + height)
        Mouse("OnMouseUp", MouseButtons.Left, x + width, y + height)
    End Sub

    ' R1, 4.7 kOhm, with its test point on the photo.
    Private Sub SaveR1WithATestPoint()
        Drag(20, 30, 40, 25)
        pcb.btAcceptSelection.PerformClick()
        form.txbMIComponent.Text = "R1"
        form.txbMIInputR.Text = "4.7"
        form.cbMIRUnit.SelectedIndex = 2
        form.btSaveComponent.PerformClick()
    End Sub

    Private Function Points() As compTestPoints
        ' The test points are read from the PCB window's private field p.
        Return CType(Meter.Field(pcb, "p"), compTestPoints)
    End Function

    <Test>
    Public Sub TestPointsAreMarkedSavedAndTested()
        Assert.IsTrue(pcb.Visible)
        Drag(20, 30, 40, 25)
        ' While a selection waits to be accepted, Add Component is disabled.
        Assert.IsFalse(form.btAddComponent.Enabled)
        pcb.btAcceptSelection.PerformClick()
        Drag(200, 30, 10, 10)
        pcb.btAddSecondTestPoint.PerformClick()
        form.txbMIComponent.Text = "R1"
        form.txbMIInputR.Text = "4.7"
        form.cbMIRUnit.SelectedIndex = 2
        form.cbMITolerance.SelectedIndex = 4
        form.btSaveComponent.PerformClick()
        ' R1 is the first saved component, index 0, and both of its rectangles are kept at that
        ' index.
        Assert.AreEqual(0, pcb.FindReference("R1"))
        Assert.AreEqual(New Rectangle(20, 30, 40, 25), Points().componentAreaRect(0))
        Assert.AreEqual(New Rectangle(200, 30, 10, 10), Points().componentSecondAreaRect(0))

        Dim shown As Image = pcb.picPcbIm.Image
        ' Zoom in scales by 1.5, so 1600 becomes 2400; zoom out brings it back to 1600.
        pcb.btZoomIn.PerformClick()
        Assert.AreEqual(2400, pcb.picPcbIm.Width)
        ' The image shown before the zoom has been disposed, and reading Width on a disposed Image
        ' throws ArgumentException.
        Assert.Throws(Of ArgumentException)(Function() shown.Width, "the copy a redraw replaced is freed")
        pcb.btZoomOut.PerformClick()
        Assert.AreEqual(1600, pcb.picPcbIm.Width)
        Dim before As Point = pcb.panPboxHolder.AutoScrollPosition
        ' A right-button drag pans the holder panel, which changes its scroll position.
        Mouse("OnMouseDown", MouseButtons.Right, 300, 300)
        Mouse("OnMouseMove", MouseButtons.Right, 250, 280)
        Assert.AreNotEqual(before, pcb.panPboxHolder.AutoScrollPosition)

        Dim profile As String = Path.Combine(folder, "pcb.prf")
        Dialogs.Answer(profile)
        ' Saving writes pcb.jpg and pcb.bin next to pcb.prf, named after the profile.
        form.btSaveProfile.PerformClick()
        Assert.IsTrue(File.Exists(Path.Combine(folder, "pcb.jpg")))
        Assert.IsTrue(File.Exists(Path.Combine(folder, "pcb.bin")))
        ' resetTestPoints also resets the zoom, so one zoom in gives 2400 again and not 3600.
        pcb.resetTestPoints()
        pcb.btZoomIn.PerformClick()
        Assert.AreEqual(2400, pcb.picPcbIm.Width, "zoom starts again from 1")
        Dialogs.Answer(profile)
        form.btOpenProfile.PerformClick()
        Assert.AreEqual(0, pcb.FindReference("R1"))
        Assert.AreEqual(New Rectangle(20, 30, 40, 25), Points().componentAreaRect(0))

        Meter.Put("R 4.8k")
        ' A background thread plays the person lifting the part: four seconds in, it writes OPEN
        ' to the probes.
        Dim person As New Threading.Thread(
            Sub()
                Threading.Thread.Sleep(4000)
                Meter.Put("OPEN")
            End Sub)
        person.Start()
        ' Clears Messages and the queue, so any box during the run gets OK.
        Dialogs.Answer()
        form.btTestSelectedComp.PerformClick()
        ' 4.8 kΩ against 4.7 kΩ deviates by 0.1 / 4.7 = 2.1277 %, inside the 5 % tolerance, so the
        ' point's status is 2 and column 14 holds that figure.
        Assert.AreEqual(2, Points().testStatus(0), "green")
        Assert.AreEqual("2.1277%", CType(form.ComponentGridView.DataSource, DataTable).Rows(0)(14))
    End Sub

    <Test>
    Public Sub RemovingAComponentKeepsTheStatusOfTheOthers()
        pcb.AddReference("A")
        pcb.AddReference("B")
        ' B is green before A is removed; removal can move B to another index, so FindReference
        ' looks B up again.
        pcb.SetTestStatus(1)
        pcb.removeComponentReference("A")
        Assert.AreEqual(2, Points().testStatus(pcb.FindReference("B")), "B stays green")
    End Sub

    <Test>
    Public Sub StopPauseAndReturnFromThePcbWindow()
        SaveR1WithATestPoint()
        Meter.Put("OPEN")
        ' The clicks pause, resume on the second pause and then stop, one every 700 ms while the
        ' test click below is running.
        Dim clicks As New Queue(Of Button)({pcb.btPauseTest, pcb.btPauseTest, pcb.btStopTest})
        Dim person As New Timer With {.Interval = 700}
        Dim paused As String = Nothing
        AddHandler person.Tick, Sub()
                                    clicks.Dequeue().PerformClick()
                                    ' Captured only after the first click, while the run is
                                    ' paused.
                                    If paused Is Nothing Then paused = form.btPause.Text
                                    If clicks.Count = 0 Then person.Stop()
                                End Sub
        person.Start()
        form.btTestSelectedComp.PerformClick()
        ' The pause from the PCB window relabels the main window's Pause button to Resume; after
        ' the stop it reads Pause again.
        Assert.AreEqual("Resume", paused)
        Assert.AreEqual("Abort MI test", pcb.lbTestStat.Text)
        Assert.AreEqual("Pause", form.btPause.Text)
        pcb.btReturn.PerformClick()
        Assert.AreEqual(FormWindowState.Normal, form.WindowState)
    End Sub

    ' Stop MI Test while the run waits for the part's removal ends the run, and the next test
    ' starts without it.
    <Test>
    Public Sub StopWhileWaitingForRemovalIsNotLeftOver()
        SaveR1WithATestPoint()
        Dim table As DataTable = CType(form.ComponentGridView.DataSource, DataTable)
        Dim stopped As Boolean = False
        Dim person As New Timer With {.Interval = 300}
        AddHandler person.Tick, Sub()
                                    ' Nothing happens until R1's result is in row 0.
                                    If IsDBNull(table.Rows(0)(0)) Then Return
                                    ' The first tick with a result clicks Stop; every later tick
                                    ' puts OPEN on the probes.
                                    If stopped Then
                                        Meter.Put("OPEN")
                                    Else
                                        stopped = True
                                        pcb.btStopTest.PerformClick()
                                    End If
                                End Sub
        person.Start()
        Dialogs.Answer()
        form.btTestSelectedComp.PerformClick()
        Assert.AreEqual("PASS", table.Rows(0)(0))
        ' No message box appeared after the stop.
        Assert.IsEmpty(Dialogs.Messages, "the run ends at the stop")
        form.btClearTestResults.PerformClick()
        ' The lambda captures the variable table itself, so reassigning it here makes the timer
        ' watch the new table in the second run.
        table = CType(form.ComponentGridView.DataSource, DataTable)
        ' 10 kΩ fails against R1's 4.7 kΩ; once the row fills, stopped is already True, so the
        ' timer lifts the part and the run can end.
        Meter.Put("R 10k")
        form.btTestSelectedComp.PerformClick()
        person.Stop()
        Assert.AreEqual("FAIL", table.Rows(0)(0))
    End Sub
End Class
