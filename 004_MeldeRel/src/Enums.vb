''' <summary>
''' Integer enumerations with no explicit values, so each member equals its zero-based position and
''' an unset variable holds the first member.
''' </summary>
Public Enum EthernetProtocol As Integer
    TCP
    UDP
    Reserved
End Enum

Public Enum PortType As Integer
    Unknown
    IR
    RS232
    RS485
    Relay
    Ethernet
    ADIO
End Enum

''' <summary>
''' Follows PortType's order, so matching names share values, with None at 0 where PortType has
''' Unknown.
''' </summary>
Public Enum PortGroupId As Integer
    None
    IR
    RS232
    RS485
    Relay
    Ethernet
    ADIO
End Enum

Public Enum AnswerFormat As Integer
    BINARY_HEX
    ASCII
    ASCII_BASE_16
    BIT
    ''' <summary>
    ''' None is 4, not 0, so an unset AnswerFormat reads as BINARY_HEX.
    ''' </summary>
    None
    String_Answer
End Enum

Public Enum EndainType As Integer
    BIG_ENDIAN
    LITTLE_ENDIAN
End Enum

Public Enum LedsCommand As Integer
    Up
    Down
    Value
End Enum

Public Enum PowerAmpCommand As Integer
    VolumeSet
    VolumeUp
    VolumeDown
    Mute
End Enum

Public Enum ButtonState As Integer
    Disabled
    Enabled
End Enum

Public Enum ButtonLightAction As Integer
    On_
    Off
    SlowBlink
    FastBlink
End Enum

Public Enum ButtonColor As Integer
    RED
    GREEN
    BLUE
    YELLOW
    MAGENTA
    CYAN
End Enum

Public Enum CommandTypes As Integer
    ''' <summary>
    ''' UNDEFINED is 0, so an unset CommandTypes holds it.
    ''' </summary>
    UNDEFINED
    SERIAL
    IR
    RELAY
    USER
End Enum

Public Enum QueryType As Integer
    POWER
    LAMP_HOUR
    OTHER
End Enum

Public Enum AlertsSevirity As Integer
    WARNING
    CRITICAL
    ERR
End Enum
