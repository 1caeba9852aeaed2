Imports System.Reflection

' Test helpers: the probes file that the meter stand-in reads, and the program's forms as the
' program itself reaches them (its default instances).
Public Module Meter
    Public ReadOnly ProbesFile As String = Path.Combine(Path.GetTempPath(), "lcr-tests-probes.txt")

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
        Dim form As ComponentTestForm = LCR_PC_IF.My.MyProject.Forms.ComponentTestForm
        form.Show()
        Application.DoEvents()
        Tick(form.measureTimer)
        Return form
    End Function

    Public Sub CloseMain()
        LCR_PC_IF.My.MyProject.Forms.ComponentTestForm.Close()
        Application.DoEvents()
    End Sub

    ' Fires a timer's Tick as its interval would.
    Public Sub Tick(timer As Timer, Optional times As Integer = 1)
        Dim onTick As MethodInfo = GetType(Timer).GetMethod("OnTick", BindingFlags.Instance Or BindingFlags.NonPublic)
        For i As Integer = 1 To times
            onTick.Invoke(timer, New Object() {EventArgs.Empty})
            Application.DoEvents()
        Next
    End Sub
End Module
