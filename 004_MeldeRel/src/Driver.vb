''' <summary>
''' The revision date and serial settings written into a .drv file header by
''' Drivers.WriteDriverFile.
''' </summary>
Public Class Driver
    Public Name As String = ""
    Public DriverDate As Date = Date.Now
    Public Serial_BaudRate As SerialBaudRates = SerialBaudRates.BaudRate_9600
    Public Serial_DataBits As SerialDataBits = SerialDataBits.DataBits_8
    Public Serial_Parity As SerialParities = SerialParities.None
    Public Serial_StopBits As SerialStopBits = SerialStopBits.StopBits_1
    Public Queries As List(Of Query)

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
