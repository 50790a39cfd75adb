''' <summary>
''' Pairs one value of a script-related enum with a fixed table of display labels, so ToString gives
''' the label for the stored value. ToString uses the enum's underlying number as an index into the
''' shared label array. It returns String.Empty when that number is at or past the end of the array.
''' All seven classes repeat this shape: a private field behind an Item property, a Shared label
''' array, the ToString override and a constructor that sets Item. Windows Forms list controls show
''' ToString by default, so an instance displays its label while Item keeps the enum value.
''' </summary>
Public Class ScriptActionTypeItem
    Private _item As ScriptActionType
    ''' <summary>
    ''' A label's position must equal the ScriptActionType underlying value it names. An item with
    ''' underlying value 9 shows 'Leds Light', and a value of 10 or more shows an empty string.
    ''' </summary>
    Private Shared _descriptions() As String = {"Port Command", "Port Switch", "Button Light", "Button Ignore", _
                                                "Set LCD Label", "Switcher Command", "Power Amplifier", "Panel Lock", _
                                                "Timer Start/Stop", "Leds Light"}
    Public Property Item() As ScriptActionType
        Get
            Return _item
        End Get
        Set(ByVal value As ScriptActionType)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' The enum's underlying number is compared with the table length, so a value added to the
        ' enum without a matching label displays as blank rather than throwing.
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        Else
            Return String.Empty
        End If
    End Function

    Public Sub New(ByVal item As ScriptActionType)
        Me.Item = item
    End Sub

End Class

Public Class RelayCommandItem
    Private _item As RelayCommand
    ''' <summary>
    ''' Labels are matched to RelayCommand values by position, so reordering them changes which
    ''' command each entry names.
    ''' </summary>
    Private Shared _descriptions() As String = {"Open", _
                                                "Close", _
                                                "Toggle", _
                                                "Pulse"}
    Public Property Item() As RelayCommand
        Get
            Return _item
        End Get
        Set(ByVal value As RelayCommand)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        Else
            Return String.Empty
        End If
    End Function

    Public Sub New(ByVal item As RelayCommand)
        Me.Item = item
    End Sub

End Class

Public Class LedsCommandItem
    Private _item As LedsCommand
    ''' <summary>
    ''' There are three labels, so only underlying values 0 to 2 of LedsCommand give a non-empty
    ''' ToString.
    ''' </summary>
    Private Shared _descriptions() As String = {"Animation Up", "Animation Down", "Select Led"}
    Public Property Item() As LedsCommand
        Get
            Return _item
        End Get
        Set(ByVal value As LedsCommand)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        Else
            Return String.Empty
        End If
    End Function

    Public Sub New(ByVal item As LedsCommand)
        Me.Item = item
    End Sub

End Class

Public Class ButtonLightActionItem
    Private _item As ButtonLightAction
    ''' <summary>
    ''' 'Fast blink' at index 3 is the last label; a ButtonLightAction value of 4 or higher shows
    ''' blank.
    ''' </summary>
    Private Shared _descriptions() As String = {"On", "Off", "Slow Blink", "Fast blink"}
    Public Property Item() As ButtonLightAction
        Get
            Return _item
        End Get
        Set(ByVal value As ButtonLightAction)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        Else
            Return String.Empty
        End If
    End Function

    Public Sub New(ByVal item As ButtonLightAction)
        Me.Item = item
    End Sub

End Class

Public Class ButtonStateItem
    Private _item As ButtonState
    ''' <summary>
    ''' Value 0 reads 'Ignore' and value 1 reads 'Unignore'.
    ''' </summary>
    Private Shared _descriptions() As String = {"Ignore", "Unignore"}
    Public Property Item() As ButtonState
        Get
            Return _item
        End Get
        Set(ByVal value As ButtonState)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        Else
            Return String.Empty
        End If
    End Function

    Public Sub New(ByVal item As ButtonState)
        Me.Item = item
    End Sub

End Class

Public Class ButtonColorItem
    Private _item As ButtonColor
    ''' <summary>
    ''' Six colors sit at positions 0 to 5, matched to ButtonColor by underlying value.
    ''' </summary>
    Private Shared _descriptions() As String = {"Red", "Green", "Blue", "Yellow", "Magenta", "Cyan"}
    Public Property Item() As ButtonColor
        Get
            Return _item
        End Get
        Set(ByVal value As ButtonColor)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        Else
            Return String.Empty
        End If
    End Function

    Public Sub New(ByVal item As ButtonColor)
        Me.Item = item
    End Sub

End Class

Public Class PowerAmpCommandItem
    Private _item As PowerAmpCommand
    ''' <summary>
    ''' 'Mute' at position 3 is the last entry, and the label order must follow the numeric order of
    ''' PowerAmpCommand.
    ''' </summary>
    Private Shared _descriptions() As String = {"Volume Set", "Volume Up", "Volume Down", "Mute"}
    Public Property Item() As PowerAmpCommand
        Get
            Return _item
        End Get
        Set(ByVal value As PowerAmpCommand)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        Else
            Return String.Empty
        End If
    End Function

    Public Sub New(ByVal item As PowerAmpCommand)
        Me.Item = item
    End Sub

End Class
