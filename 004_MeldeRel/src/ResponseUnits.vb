''' <summary>
''' Enumerates five unit options, valued 0 through 4 in declaration order.
''' </summary>
Public Enum ResponseUnits
    HOUR
    MINUTES
    SECONDS
    [USE_LOOKUP_TABLE]
    NONE
End Enum
