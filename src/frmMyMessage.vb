''' <summary>
''' Shows a prompt; OK hides the form and Cancel sets a flag that a caller polls through IsCanceled.
''' </summary>
Public Class frmMyMessage

    Dim cancelStat As Boolean

    Private Sub frmMyMessage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.lbPrompt.Text = ""
        cancelStat = False
    End Sub

    Public Sub SetMessage(msg As String)
        lbPrompt.Text = msg
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Me.Hide()
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        cancelStat = True
    End Sub

    ''' <summary>
    ''' Returns True once per Cancel click, clearing the flag so later calls return False.
    ''' </summary>
    Public Function IsCanceled() As Boolean
        If cancelStat Then
            cancelStat = False
            Return True
        Else
            Return False
        End If
    End Function
End Class
