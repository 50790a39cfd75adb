Imports System.Xml.Serialization

''' <summary>
''' XmlSerializer uses CMRelayPort as the root element name for this type.
''' </summary>
<XmlRoot("CMRelayPort")> Public Class RelayPort
    Inherits GeneralPort

    Private _properties As New RelayProperties

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Relay"
        End Get
    End Property

    Public Sub New()
        ' The base constructor runs first, so the GroupId set below replaces any value it
        ' assigned.
        MyBase.New()
        ' 4 is PortGroupId.Relay, which PortType maps to Relay.
        Me.PortAddress.GroupId = 4
    End Sub

End Class
