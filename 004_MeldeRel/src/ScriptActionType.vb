''' <summary> This enum describes script action types </summary>
Public Enum ScriptActionType
    ''' <summary>
    ''' Members take implicit values 0 to 9 in order, so inserting one shifts all later values.
    ''' </summary>
    PortCommand
    RelayCommand
    ButtonColor
    ButtonIgnore
    SetLcdLabel
    SwitcherCommand
    PowerAmpCommand
    PanelLock
    Timer
    Leds
End Enum

Public Enum RelayCommand
    ''' <summary>
    ''' On is a reserved word in Visual Basic, so it needs the underscore.
    ''' </summary>
    On_
    [Off]
End Enum
