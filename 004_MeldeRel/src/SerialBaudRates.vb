''' <summary>
''' Each value equals its rate, so CInt(BaudRate_9600) gives 9600.
''' </summary>
Public Enum SerialBaudRates
  BaudRate_1200 = 1200
  BaudRate_2400 = 2400
  BaudRate_4800 = 4800
  BaudRate_9600 = 9600
  BaudRate_19200 = 19200
  BaudRate_38400 = 38400
  BaudRate_57600 = 57600
  BaudRate_115200 = 115200
End Enum

''' <summary>
''' Each value equals its bit count, so CInt(DataBits_8) gives 8.
''' </summary>
Public Enum SerialDataBits
  DataBits_7 = 7
  DataBits_8 = 8
  DataBits_9 = 9
End Enum

Public Enum SerialParities
  None
  Odd
  Even
End Enum

''' <summary>
''' No member is 0, so an unset value matches no member.
''' </summary>
Public Enum SerialStopBits
  StopBits_1 = 1
  StopBits_2 = 2
End Enum
