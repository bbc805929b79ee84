''' <summary>
''' Talks to the drive over a serial port. Each call opens the port, sends one message ending in a
''' carriage return, reads the drive's one-line answer and closes the port again.
''' </summary>
Public Class cComm

    Public Function FindAvailablePorts() As String()
        Return IO.Ports.SerialPort.GetPortNames()
    End Function

    ''' <summary>
    ''' The drive answers "M=3000" for a maximum RMS current of 3000 mA. No answer gives 0.
    ''' </summary>
    Public Function RetrieveMaxCurrent(ByVal port As String) As Double
        Dim answer As String = Exchange(port, "M" & vbCr)
        If answer.StartsWith("M=") Then
            Return Double.Parse(answer.Substring(2))
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Returns the whole answer, e.g. "R=1500,500,50,64" and the carriage return.
    ''' </summary>
    Public Function RetrieveSettings(ByVal port As String) As String
        Return Exchange(port, "R" & vbCr) & vbCr
    End Function

    Public Function SendDownload(ByVal port As String, ByVal packet As String) As Boolean
        Return Exchange(port, packet) = "D=OK"
    End Function

    Public Function SendBurn(ByVal port As String, ByVal packet As String) As Boolean
        Return Exchange(port, packet) = "B=OK"
    End Function

    ''' <summary>
    ''' Sends the message and returns the answer without its carriage return, or "" when the
    ''' drive does not answer within the read timeout.
    ''' </summary>
    Private Function Exchange(ByVal port As String, ByVal message As String) As String
        Dim serial As New IO.Ports.SerialPort(port, 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
        serial.Handshake = IO.Ports.Handshake.None
        serial.ReadTimeout = 1000
        serial.NewLine = vbCr
        serial.Open()
        Try
            serial.Write(message)
            Return serial.ReadLine()
        Catch ex As TimeoutException
            Return ""
        Finally
            serial.Close()
        End Try
    End Function

End Class
