''' <summary>
''' A serial port set up by port number, baud rate, data bits, stop bits, parity and timeout, as
''' CommSocket.TestCOM uses it; System.IO.Ports.SerialPort does the work.
''' </summary>
Public Class Rs232
    Public Enum DataStopBit
        StopBit_1 = System.IO.Ports.StopBits.One
    End Enum

    Public Enum DataParity
        Parity_None = System.IO.Ports.Parity.None
    End Enum

    Public Port As Integer
    Public BaudRate As Integer
    Public DataBit As Integer
    Public StopBit As DataStopBit
    Public Parity As DataParity
    Public Timeout As Integer

    Private _port As System.IO.Ports.SerialPort

    Public Sub Open()
        _port = New System.IO.Ports.SerialPort("COM" & Port, BaudRate, CType(Parity, System.IO.Ports.Parity), DataBit, CType(StopBit, System.IO.Ports.StopBits))
        _port.ReadTimeout = Timeout
        _port.WriteTimeout = Timeout
        _port.Open()
    End Sub

    Public Function IsOpen() As Boolean
        Return _port IsNot Nothing AndAlso _port.IsOpen
    End Function

    Public Sub Close()
        If _port IsNot Nothing Then _port.Close()
    End Sub
End Class
