' Defines enums for the actions this program handles (LED animation, button enable state, button
' light and colour, power amplifier, relay switching and script action types), each paired with a
' small wrapper class. Each wrapper's ToString looks up a text label in a shared string array,
' indexed by the wrapped enum value. Enums that begin with NoChange = -1 shift that index by one.
' ButtonLightActionItem also converts a label back to its enum value. The classes do not call one
' another and hold no state beyond their own item.
Imports System.Runtime.InteropServices.Marshal

Public Module ActionParts

    ''' <summary>
    ''' NoChange is -1, so Up is 0; the label tables for enums like this one list NoChange first and
    ''' index by value plus one.
    ''' </summary>
    Public Enum LedsCommand
        NoChange = -1
        Up = 0
        Down
        Value
        AllOff
    End Enum

    Public Enum ButtonState
        NoChange = -1
        Disabled
        Enabled
    End Enum

    Public Enum ButtonLightAction
        NoChange = -1
        On_
        Off
        SlowBlink
        FastBlink
    End Enum

    Public Enum ButtonColor
        RED = 0
        GREEN
        BLUE
        YELLOW
        MAGENTA
        CYAN
    End Enum

    Public Enum PowerAmpCommand
        VolumeSet
        VolumeUp
        VolumeDown
        Mute
    End Enum

    Public Class LedsCommandItem
        Private _item As LedsCommand
        ''' <summary>
        ''' Five labels, in enum order starting at NoChange, so a value's label sits at value + 1:
        ''' Down (1) reads index 2, "Animation Down".
        ''' </summary>
        Private Shared _descriptions() As String = {"No Change", "Animation Up", "Animation Down", "Custom", "All Off"}

        Public Property Item() As LedsCommand
            Get
                Return Me._item
            End Get
            Set(ByVal value As LedsCommand)
                Me._item = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' The guard compares the raw value with the table length of 5, so values -1 through 3
            ' reach indexes 0 to 4.
            If Item < _descriptions.Length Then Return _descriptions(Item + 1)
            Return String.Empty
        End Function

        Public Sub New(ByVal item As LedsCommand)
            Me.Item = item
        End Sub
    End Class

    Public Class ButtonLightActionItem
        Private _item As ButtonLightAction

        Private Shared _descriptions() As String = {"No Change", "On", "Off", "Slow Blink", "Fast Blink"}

        Public Property Item() As ButtonLightAction
            Get
                Return Me._item
            End Get
            Set(ByVal value As ButtonLightAction)
                Me._item = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' The bound is length minus one, so values -1 to 3 pass: FastBlink (3) reads index 4,
            ' "Fast Blink", and values of 4 or more return an empty string.
            If Item < _descriptions.Length - 1 Then Return _descriptions(Item + 1)
            Return String.Empty
        End Function

        Public Sub New(ByVal item As ButtonLightAction)
            Me.Item = item
        End Sub

        ''' <summary>
        ''' Reverses ToString by turning a label back into a ButtonLightAction; a Nothing argument
        ''' throws at the Equals call.
        ''' </summary>
        Public Shared Function ItemFromString(ByVal item As String) As ButtonLightAction
            ' "Blink" is not in the label table and is taken as an alias for SlowBlink.
            If item.Equals("Blink") Then
                Return ButtonLightAction.SlowBlink
            Else
                ' IndexOf needs an exact, case-sensitive match, and the minus one undoes the
                ' NoChange offset: "Off" sits at index 2 and gives 1 (Off). A label not in the
                ' table gives -1 - 1 = -2, which matches no named member.
                Return CType(System.Array.IndexOf(_descriptions, item) - 1, ButtonLightAction)
            End If
        End Function
    End Class

    Public Class ButtonStateItem
        Private _item As ButtonState

        ''' <summary>
        ''' These labels are the verbs "Disable" and "Enable", and the lookup adds one to the value:
        ''' Disabled (0) reads index 1, "Disable".
        ''' </summary>
        Private Shared _descriptions() As String = {"No Change", "Disable", "Enable"}

        Public Property Item() As ButtonState
            Get
                Return Me._item
            End Get
            Set(ByVal value As ButtonState)
                Me._item = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            If Item < _descriptions.Length Then Return _descriptions(Item + 1)
            Return String.Empty
        End Function

        Public Sub New(ByVal item As ButtonState)
            Me.Item = item
        End Sub
    End Class

    Public Class ButtonColorItem
        Private _item As ButtonColor

        ''' <summary>
        ''' ButtonColor starts at 0 with no NoChange member, so the value is the index itself:
        ''' YELLOW (3) reads "Yellow".
        ''' </summary>
        Private Shared _descriptions() As String = {"Red", "Green", "Blue", "Yellow", "Magenta", "Cyan"}

        Public Property Item() As ButtonColor
            Get
                Return Me._item
            End Get
            Set(ByVal value As ButtonColor)
                Me._item = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            If Item < _descriptions.Length Then Return _descriptions(Item)
            Return String.Empty
        End Function

        Public Sub New(ByVal item As ButtonColor)
            Me.Item = item
        End Sub
    End Class

    Public Class PowerAmpCommandItem
        Private _item As PowerAmpCommand

        ''' <summary>
        ''' This table is also indexed directly by the value: Mute (3) reads "Mute".
        ''' </summary>
        Private Shared _descriptions() As String = {"Volume Set", "Volume Up", "Volume Down", "Mute"}

        Public Property Item() As PowerAmpCommand
            Get
                Return Me._item
            End Get
            Set(ByVal value As PowerAmpCommand)
                Me._item = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            If Item < _descriptions.Length Then Return _descriptions(Item)
            Return String.Empty
        End Function

        Public Sub New(ByVal item As PowerAmpCommand)
            Me.Item = item
        End Sub
    End Class

    Public Enum RelayCommand
        On_
        Off
    End Enum

    Public Class RelayCommandItem
        Private _item As RelayCommand

        ''' <summary>
        ''' On_ (0) is shown as "Open" and Off (1) as "Close".
        ''' </summary>
        Private Shared _descriptions() As String = {"Open", "Close"}

        Public Property Item() As RelayCommand
            Get
                Return Me._item
            End Get
            Set(ByVal value As RelayCommand)
                Me._item = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            If Item < _descriptions.Length Then Return _descriptions(Item)
            Return String.Empty
        End Function

        Public Sub New(ByVal item As RelayCommand)
            Me.Item = item
        End Sub
    End Class

    Public Enum ScriptActionType
        PortCommand
        RelayCommand
        PanelsStatus
        SwitcherCommand
        PowerAmpCommand
        Timer
        Delay
        Query
        ActionGroup
        SitCtrlMsg
    End Enum

    Public Class ScriptActionTypeItem
        Private _item As ScriptActionType

        ''' <summary>
        ''' Indexed directly by the value, and some labels differ from the member names:
        ''' RelayCommand (1) reads "Port Switch" and ActionGroup (8) reads "Sub Routines".
        ''' </summary>
        Private Shared _descriptions() As String = {"Port Command", "Port Switch", "Panels Status", "Switcher Command", "Power Amplifier", "Timer Start/Stop", "Delay", "Query Start/Stop", "Sub Routines", "Site Control Message"}

        Public Property Item() As ScriptActionType
            Get
                Return Me._item
            End Get
            Set(ByVal value As ScriptActionType)
                Me._item = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            If Item < _descriptions.Length Then Return _descriptions(Item)
            Return String.Empty
        End Function

        Public Sub New(ByVal item As ScriptActionType)
            Me.Item = item
        End Sub
    End Class

End Module
