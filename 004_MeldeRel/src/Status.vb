''' <summary>
''' Four status values, implicitly numbered OK=0, WARNING=1, ERR=2, NOTICE=3.
''' </summary>
Public Enum Status
  OK
  WARNING
  ERR
  NOTICE
End Enum
