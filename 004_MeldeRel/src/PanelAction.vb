''' <summary>
''' Holds a device id (default 1) and a lock flag for a Panel action; KeypadAction.AddPanelAction
''' keys its entries on DeviceID, so it keeps one entry per device.
''' </summary>
Public Class PanelAction
    Inherits BasicAction

    Private _panelLock As Boolean = False
    Private _deviceID As Integer = 1

    Public Property DeviceID() As Integer
        Get
            Return _deviceID
        End Get
        Set(ByVal value As Integer)
            _deviceID = value
        End Set
    End Property
    Public Property PanelLock() As Boolean
        Get
            Return _panelLock
        End Get
        Set(ByVal value As Boolean)
            _panelLock = value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        Me.Type = ActionType.Panel
    End Sub
    Public Sub New(other As PanelAction)
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Panel
        ' Backing fields are written directly; the setters only store the value, so the result is
        ' the same as going through the properties.
        Me._panelLock = other.PanelLock
        Me._deviceID = other.DeviceID
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New PanelAction(Me)
    End Function
End Class
