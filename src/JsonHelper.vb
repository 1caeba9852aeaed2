' Reads a whole file into one string, logging read errors with a timestamp instead of throwing.
Imports Newtonsoft.Json

Public Class JsonHelper

    Function readJsonString(filepath As String) As String
        Dim result As String = ""
        Try
            result = My.Computer.FileSystem.ReadAllText(filepath)
        Catch exc As Exception
            My.Application.Log.WriteEntry(Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & "Exception:" & exc.Message)
        End Try
        ' Empty when the read failed.
        Return result
    End Function

    Sub testParser(filepath As String)
    End Sub
End Class
