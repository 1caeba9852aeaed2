' Stand-in for the USB driver module D2XX_Unit_NET (FT_* calls into a Windows driver DLL), which
' cannot be had here. Only the members that LCR_INTERFACE calls. Behind it the device answers
' every 8-byte frame: it sends the frame back, then its reply frame, LCR_ACK (&H20) when the
' frame's check bytes are right and LCR_ERR (&H21) when they are not.
Imports System.Runtime.CompilerServices

Public Module D2XX_Unit_NET
    Public Const FT_OK As Integer = 0
    Public Const FT_PURGE_RX As Integer = 1
    Public Const FT_PURGE_TX As Integer = 2
    Public FT_Handle As Integer = 0
    Public FT_Status As Integer = FT_OK

    Private ReadOnly answer As New List(Of Byte)

    Public Function FT_Purge(handle As Integer, mask As Integer) As Integer
        If (mask And FT_PURGE_RX) <> 0 Then answer.Clear()
        Return FT_OK
    End Function

    ' The buffer is handed over by its first byte, as the driver's Declare takes it.
    Public Function FT_Write_Bytes(handle As Integer, ByRef buffer As Byte, count As Integer, ByRef written As Integer) As Integer
        Dim frame(count - 1) As Byte
        For index As Integer = 0 To count - 1
            frame(index) = Unsafe.Add(buffer, index)
        Next
        answer.AddRange(frame)
        Dim key As Byte = &HA5
        For index As Integer = 0 To 5
            key = key Xor frame(index)
        Next
        Dim reply() As Byte = {8, If(frame(7) = key And frame(6) = (key Xor &HFF), &H20, &H21), 0, 0, 0, 0, 0, 0}
        key = &HA5
        For index As Integer = 0 To 5
            key = key Xor reply(index)
        Next
        reply(6) = key Xor &HFF
        reply(7) = key
        answer.AddRange(reply)
        written = count
        Return FT_OK
    End Function

    Public Function FT_Read_Bytes(handle As Integer, ByRef buffer As Byte, count As Integer, ByRef read As Integer) As Integer
        read = Math.Min(count, answer.Count)
        For index As Integer = 0 To read - 1
            Unsafe.Add(buffer, index) = answer(index)
        Next
        answer.RemoveRange(0, read)
        Return FT_OK
    End Function
End Module
