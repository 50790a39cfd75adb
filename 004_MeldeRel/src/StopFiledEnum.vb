''' <summary> This enum describes ending of the communication </summary>
Public Enum StopFiled
  END_OF_RES
  [BY_CHAR]
  [BY_LENGTH]
End Enum
