''' <summary>
''' The device's USB (CDC) serial ports. WMI is not to be had, so the machine's serial port names
''' are listed instead.
''' </summary>
Public Class Win32_UsbDevice
    Public Shared Function GetTelvilorCdcPorts() As List(Of String)
        Return New List(Of String)(System.IO.Ports.SerialPort.GetPortNames())
    End Function
End Class
