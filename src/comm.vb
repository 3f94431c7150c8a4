''' <summary>
''' The serial link to the FC3 unit, a USB device seen as a serial port.
''' Commands are ASCII, ":" and two digits ended by CR. Replies are binary, little-endian:
'''   ":20" who are you: 47 bytes, the product id as UInt16 at byte 0, the firmware version
'''         (5 ASCII characters) at 2, the board description at 7 and the firmware description
'''         at 27 (20 ASCII characters each, padded with spaces).
'''   ":21" a data frame: 15 bytes, the frequency as Int32 at byte 4, the input level in
'''         thousandths as Int32 at 8, the gate time at 12 (0: 1 s, 1: 100 ms, 2: 10 ms), the
'''         prescale at 13 and the factor at 14; bytes 0-3 are 0.
'''   ":22" steps the gate time, ":23" switches the input range: no reply.
'''   ":32" the offset: 9 bytes, the offset as Int32 at byte 1.
''' </summary>
Public Class comm
    Public Const CMD_IDENTITY As String = ":20" & CR
    Public Const IDENTITY_LENGTH As Integer = 47
    Private Const CMD_FRAME As String = ":21" & CR
    Private Const FRAME_LENGTH As Integer = 15

    Public Event dataFrequency(ByVal sender As Object, ByVal bufferRX() As Byte)

    Public port As New IO.Ports.SerialPort With {.ReadTimeout = 1000, .WriteTimeout = 1000}

    Public Sub open(ByVal portName As String)
        port.PortName = portName
        port.Open()
    End Sub

    Public Sub close()
        port.Close()
    End Sub

    Public Sub send(ByVal command As String)
        port.Write(command)
    End Sub

    ' Returns exactly length bytes, or throws TimeoutException when the unit stops answering.
    Public Function sendAndReceive(ByVal command As String, ByVal length As Integer) As Byte()
        Dim buffer(length - 1) As Byte
        Dim count As Integer

        send(command)
        Do While count < length
            count += port.Read(buffer, count, length - count)
        Loop
        Return buffer
    End Function

    ' Asks the unit for a frame and raises dataFrequency with it. False when the unit does not answer.
    Public Function requestFrame() As Boolean
        Dim bufferRX() As Byte

        Try
            bufferRX = sendAndReceive(CMD_FRAME, FRAME_LENGTH)
        Catch ex As Exception
            Return False
        End Try
        RaiseEvent dataFrequency(Me, bufferRX)
        Return True
    End Function
End Class
