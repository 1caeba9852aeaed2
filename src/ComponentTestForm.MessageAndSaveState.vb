' Shows text in a message box and tracks the save-component flag, hiding the next/previous buttons
' while the flag is set and showing them otherwise.
Partial Public Class ComponentTestForm
    Inherits System.Windows.Forms.Form

    Public Sub MyMsg(ByVal st As String)
        MsgBox(st)
    End Sub

    'tell the MID the status of save component
    Public Sub MID_ToSaveComponent(ByVal st As Boolean)
        If (st = True) Then
            midIsSaveComponent = True
            HideNextPrevButton()
        Else
            midIsSaveComponent = False
            ShowNextPrevButton()
        End If
    End Sub
End Class
