''' <summary>
''' Holds a command id and a device id (default 1) for a Switcher action; the copy constructor and
''' Duplicate carry both to a new instance.
''' </summary>
Public Class SwitcherAction
    Inherits BasicAction

    ''' <summary>
    ''' Not initialised, so CommandID is 0 until it is set; the copy constructor writes the backing
    ''' fields directly, which the plain setters make equivalent.
    ''' </summary>
    Private _commandID As Integer
    Private _deviceID As Integer = 1

    Public Property DeviceID() As Integer
        Get
            Return _deviceID
        End Get
        Set(ByVal value As Integer)
            _deviceID = value
        End Set
    End Property

    Public Property CommandID() As Integer
        Get
            Return _commandID
        End Get
        Set(ByVal value As Integer)
            _commandID = value
        End Set
    End Property
    
    Public Sub New()
        MyBase.New()
        Me.Type = ActionType.Switcher
    End Sub

    Public Sub New(other As SwitcherAction)
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Switcher
        Me._commandID = other.CommandID
        Me._deviceID = other.DeviceID
    End Sub

    Public Overrides Function Duplicate() As BasicAction
        Return New SwitcherAction(Me)
    End Function
End Class
