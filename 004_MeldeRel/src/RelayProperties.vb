''' <summary>
''' Relay settings: the relay type, which is single throw by default, and a Clone that returns a new
''' instance carrying the same type.
''' </summary>
Public Class RelayProperties
    Implements System.ICloneable

    Private _relayType As RelayType = RelayType.SingleThrow
    Public Property RelayType() As RelayType
        Get
            Return _relayType
        End Get
        Set(ByVal value As RelayType)
            _relayType = value
        End Set
    End Property

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim Props As New RelayProperties
        Props.RelayType = Me.RelayType
        Return Props
    End Function
End Class
