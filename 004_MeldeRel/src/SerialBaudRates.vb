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
