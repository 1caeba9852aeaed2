Imports System.Reflection

' Test helpers: the probes file that the meter stand-in reads, the program's forms as the program
' itself reaches them (its default instances), its timers and private state, and its dialogs.
Public Module Meter
    Public ReadOnly ProbesFile As String = Path.Combine(Path.GetTempPath(), "lcr-tests-probes.txt")
    Const ANY As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' The program keeps its working profile under C:\LCR_DATA: here the folder C:/LCR_DATA in the
    ' directory it runs in, laid out as the README's start command does.
    Public Sub WorkIn(folder As String)
        Directory.CreateDirectory(Path.Combine(folder, "C:", "LCR_DATA"))
        Directory.SetCurrentDirectory(folder)
        Process.Start("ln", "-sfn C:/LCR_DATA/CurrentProfile.prf 'C:\LCR_DATA\CurrentProfile.prf'").WaitForExit()
    End Sub

    Public Sub Put(part As String)
        Environment.SetEnvironmentVariable("LCR_PROBES", ProbesFile)
        If part Is Nothing Then
            File.Delete(ProbesFile)
        Else
            File.WriteAllText(ProbesFile, part)
        End If
    End Sub

    ' Opens the main window with part on the probes and lets the meter connect.
    Public Function OpenMain(part As String) As ComponentTestForm
        Put(part)
        WorkIn(Path.Combine(Path.GetTempPath(), "lcr-tests"))
        Dialogs.Watch()
        Dim form As ComponentTestForm = LCR_PC_IF.My.MyProject.Forms.ComponentTestForm
        form.Show()
        Application.DoEvents()
        Tick(form.measureTimer)
        Return form
    End Function

    ' Clicks a tab of the Settings panel: the main window acts on the tab when the mouse comes up.
    Public Sub ShowTab(form As ComponentTestForm, index As Integer)
        form.TabControlSettings.SelectedIndex = index
        Raise(form.TabControlSettings, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
    End Sub

    Public Sub CloseMain()
        LCR_PC_IF.My.MyProject.Forms.ComponentTestForm.Close()
        LCR_PC_IF.My.MyProject.Forms.frmMyMessage.Hide()
        Application.DoEvents()
    End Sub

    ' Fires a timer's Tick, or any other protected On... event raiser of a control.
    Public Sub Tick(timer As Timer, Optional times As Integer = 1)
        For i As Integer = 1 To times
            Raise(timer, "OnTick", EventArgs.Empty)
        Next
    End Sub

    Public Sub Raise(target As Object, raiser As String, args As EventArgs)
        target.GetType().GetMethod(raiser, ANY, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
        Application.DoEvents()
    End Sub

    Public Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, ANY).GetValue(target)
    End Function

    Public Function Lcr(form As ComponentTestForm) As LCR_INTERFACE
        Return CType(Field(form, "_lcrInterface"), LCR_INTERFACE)
    End Function

    ' How wide the screen's (picConfig's) light text is between two heights, in pixels.
    Public Function LitWidth(form As ComponentTestForm, top As Integer, bottom As Integer) As Integer
        Dim box As PictureBox = form.picConfig
        Using shot As New Bitmap(box.Width, box.Height)
            Using g As Graphics = Graphics.FromImage(shot)
                g.CopyFromScreen(box.PointToScreen(Point.Empty), Point.Empty, box.Size)
            End Using
            Dim left As Integer = box.Width, right As Integer = -1
            For y As Integer = top To bottom
                For x As Integer = 0 To box.Width - 1
                    Dim c As Color = shot.GetPixel(x, y)
                    If c.R > 200 And c.G > 200 And c.B > 150 Then
                        left = Math.Min(left, x)
                        right = Math.Max(right, x)
                    End If
                Next
            Next
            Return Math.Max(0, right - left + 1)
        End Using
    End Function

    ' The primary reading as GetLogValues hands it to the screen: value and unit.
    Public Function Reading(form As ComponentTestForm, Optional measurementType As Integer = 0) As String
        Dim freq As String = "", cm As String = "", unit As String = ""
        Dim r, l, c, z, rs, rp, d, q, theta, esr, dcr As Single?
        Dim value As Single
        If Not Lcr(form).GetLogValues(measurementType, freq, cm, r, l, c, z, rs, rp, d, q, theta, esr, dcr, value, unit) Then Return "none"
        Return value.ToString("G4", Globalization.CultureInfo.InvariantCulture) & " " & unit
    End Function
End Module

' Answers the program's modal dialogs as a person would: message boxes get the next queued
' DialogResult (OK when none is queued) and their texts are kept; file dialogs get the next queued
' path, or Cancel for Nothing.
Public Module Dialogs
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As New Queue(Of Object)
    Private WithEvents watcher As Timer
    Private answered As Form

    ' A file dialog whose last folder is gone opens the Desktop, which a new machine may lack.
    Public Sub Watch()
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        If watcher Is Nothing Then watcher = New Timer With {.Interval = 50}
        watcher.Start()
    End Sub

    Public Sub Answer(ParamArray values() As Object)
        Messages.Clear()
        answers.Clear()
        For Each value As Object In values
            answers.Enqueue(value)
        Next
    End Sub

    ' Answers the topmost form only, as a person would, and posts its click, so that a box the click
    ' opens is answered by the next tick instead of waiting for this one to end.
    Private Sub watcher_Tick(sender As Object, e As EventArgs) Handles watcher.Tick
        Dim form As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible)
        If form Is Nothing OrElse form Is answered Then Return
        Dim button As Button
        If form.GetType().Name = "MessageBoxForm" Then
            Messages.Add(CStr(Field(form, "msgbox_text")))
            Dim result As DialogResult = DialogResult.OK
            If answers.Count > 0 AndAlso TypeOf answers.Peek() Is DialogResult Then result = CType(answers.Dequeue(), DialogResult)
            Dim buttons() As Button = CType(Field(form, "buttons"), Button())
            button = buttons.First(Function(b) b IsNot Nothing AndAlso b.Text.Replace("&", "") = result.ToString())
        ElseIf form.GetType().Name = "DialogForm" Then
            Dim path As String = If(answers.Count > 0, TryCast(answers.Dequeue(), String), Nothing)
            If path Is Nothing Then
                form.DialogResult = DialogResult.Cancel
                Return
            End If
            Dim controls As List(Of Control) = AllControls(form)
            controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
            button = controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save" Or b.Text.Replace("&", "") = "Open")
        Else
            Return
        End If
        answered = form
        form.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
    End Sub

    Private Function AllControls(parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each child As Control In parent.Controls
            found.Add(child)
            found.AddRange(AllControls(child))
        Next
        Return found
    End Function
End Module
