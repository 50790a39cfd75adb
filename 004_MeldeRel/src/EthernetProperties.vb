Imports Toolbar.toolbar
Imports System.Xml.Serialization
Imports System.Net
#Region "Ethernet Props"
Public Class EthernetProperties
    Implements System.ICloneable
#Region "Variables Declaration"
    Private _protocol As EthernetProtocol = EthernetProtocol.TCP
    Private _ipAddress As GeneralComm.IPAddress = New GeneralComm.IPAddress("0.0.0.0")
    Private _portNumber As UInteger = 0
#End Region

#Region "Properties"

    Public Property Protocol() As EthernetProtocol
        Get
            Return Me._protocol
        End Get
        Set(ByVal value As EthernetProtocol)
            Me._protocol = value
        End Set
    End Property

    Public Property IpAddress() As GeneralComm.IPAddress
        Get
            Return Me._ipAddress
        End Get
        Set(ByVal value As GeneralComm.IPAddress)
            ' A Nothing value is swapped for a default-constructed address, so IpAddress.ToString
            ' in ToString cannot fail on a null address.
            If value IsNot Nothing Then
                Me._ipAddress = value
            Else
                Me._ipAddress = New GeneralComm.IPAddress()
            End If

        End Set
    End Property
    Public Property PortNumber() As UInteger
        Get
            Return Me._portNumber
        End Get
        Set(ByVal value As UInteger)
            Me._portNumber = value
        End Set
    End Property
#End Region
#Region "Constructors"
    Public Sub New()
    End Sub
    Public Sub New(ByVal protocol As EthernetProtocol)
        Me.Protocol = protocol
    End Sub
#End Region
    Public Overrides Function ToString() As String
        Return IpAddress.ToString() & ":" & PortNumber
    End Function
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim ret As EthernetProperties = New EthernetProperties()
        ret.Protocol = Me.Protocol
        ' Only the reference is copied, so the clone and the original share one IpAddress object,
        ' and a change made inside that object shows in both.
        ret.IpAddress = Me.IpAddress
        ret.PortNumber = Me.PortNumber
        Return ret
    End Function
End Class
#End Region
