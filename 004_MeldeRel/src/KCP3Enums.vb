''' <summary>
''' The type of a trigger.
''' </summary>
Public Enum TriggerType
    ''' <summary>
    ''' Members take implicit values in declaration order, from Basic = 0 to ActionGroup = 10, so
    ''' inserting or reordering shifts every later value.
    ''' </summary>
    Basic
    ''' <summary>
    ''' The trigger is activated on system startup.
    ''' </summary>
    Startup

    ''' <summary>
    ''' The trigger is activated after a system has been unused for some time.
    ''' </summary>
    Inactivity

    ''' <summary>
    ''' The trigger is activated at a specific time.
    ''' </summary>
    Schedule

    ''' <summary>
    ''' The trigger is activated after one of the buttons in the system is pressed.
    ''' </summary>
    Button

    ''' <summary>
    ''' The trigger is activated after one of the knobs in the system is turned,
    ''' </summary>
    Knob

    ''' <summary>
    ''' The trigger is activated after one of the monitor events occurs.
    ''' </summary>
    MonitorEvents

    ''' <summary>
    ''' The trigger is activated by a timer.
    ''' </summary>
    Timer

    ADIO

    ''' <summary>
    ''' The trigger is activated by data received from the network to a well known
    ''' port.
    ''' </summary>
    Query

    ''' <summary>
    ''' The trigger is activated as part of an action group.
    ''' </summary>
    ActionGroup
End Enum

''' <summary>
''' The type of a button trigger.
''' </summary>
Public Enum ButtonTriggerType
    ''' <summary>
    ''' The button is activated when pressed and released continuously.
    ''' </summary>
    Toggle
    ''' <summary>
    ''' The button is activated when being held for a continuous time.
    ''' </summary>
    Hold

    ''' <summary>
    ''' The button is activated after receiving a special message from an IR
    ''' button. When this trigger is selected no action is required from the user.
    ''' </summary>
    IRIn

    ''' <summary>
    ''' The button is activated when pressed after cycling through a series of
    ''' different state messages.
    ''' </summary>
    States
End Enum

''' <summary>
''' The type of a hold button repeat.
''' </summary>
Public Enum HoldButtonRepeatMode
    ''' <summary>
    ''' No repeat.
    ''' </summary>
    None
    ''' <summary>
    ''' The repeat is limited to a certain number of times.
    ''' </summary>
    Limited
    ''' <summary>
    ''' The repeat is unlimited until the button is released.
    ''' </summary>
    Unlimited
End Enum

''' <summary>
''' UNDEFINED is 0, so an unassigned ButtonModes field reads as UNDEFINED.
''' </summary>
Public Enum ButtonModes
    UNDEFINED
    MACRO_ON_RELEASE
    MACRO_ON_PRESS
    MACRO_ON_HOLD
    MACRO_TOGGLE_STATES
    MACRO_TOGGLE_PRESS_RELEASE
    MACRO_STATES
End Enum

Public Enum ActionType
    None
    Port
    Button
    LCD
    Switcher
    PowerAmp
    Panel
    Timer
    Table
    Leds
    Delay
    Keypad
    Query
    ActionGroup
    SiteCtrlMsg
End Enum

''' <summary>
''' The mode of operation of a switcher relay.
''' </summary>
Public Enum RelayType
    ''' <summary>
    ''' Explicit values keep SingleThrow at 0 and DoubleThrow at 1 whatever the declaration order.
    ''' </summary>
    SingleThrow = 0
    DoubleThrow = 1
End Enum

''' <summary>
''' Represent the intensity of light.
''' </summary>
Public Enum ButtonLightBrightness
    Low
    Medium
    High
End Enum

Public Enum ScheduleTriggerType
    ''' <summary>
    ''' Schedule event.
    ''' </summary>
    Basic
    ''' <summary>
    ''' Power On Device command + schedule event
    ''' </summary>
    AllOn
    ''' <summary>
    ''' Power Off Device + schedule event
    ''' </summary>
    AllOff
End Enum

''' <summary>
''' Same order and values as System.IO.Ports.Parity, from None = 0 through Space = 4.
''' </summary>
Public Enum SerialParity
    None
    Odd
    Even
    Mark
    Space
End Enum

''' <summary>
''' These values do not follow System.IO.Ports.Handshake, where 1 is XOnXOff, so a direct cast gives
''' a different setting.
''' </summary>
Public Enum SerialFlowControl
    None
    Hardware
    Software
End Enum

''' <summary>
''' Values differ from ActionType: Button is 1 here but 2 there, so converting between the two by
''' integer cast mixes up members.
''' </summary>
Public Enum KeypadActionType
    'first item = None - used to identify non defined actions.
    None
    Button
    LCD
    Panel
    Leds
End Enum

Public Enum ButtonLightOffMode
    NoLight
    DimLight
End Enum

Public Enum ButtonToggleMode
    None
    Auto
End Enum

Public Enum ADIOMode
    Lower_Than
    Higher_Than
    Between_Levels
    Low_To_High
    High_To_Low
    Low_For_Time
    High_For_Time
    Unknown 'for sequence
End Enum
