' A serial port holding SerialParams. The constructor sets no group, so GroupId stays -1 and
' PortType reports Unknown until an address is assigned.
Imports DriverManager

Public Class SerPort
    Inherits GeneralPort

    Sub New()
    End Sub

    Private _properties As New SerialParams

    Public Property Properties As SerialParams
        Get
            Return _properties
        End Get
        Set(value As SerialParams)
            If Not value Is Nothing Then
                _properties = value
            Else
                _properties = New SerialParams
            End If
        End Set
    End Property


End Class
