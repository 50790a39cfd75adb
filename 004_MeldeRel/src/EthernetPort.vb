' An Ethernet port is a GeneralPort in group 5 (PortGroupId.Ethernet) that owns its own
' EthernetProperties.
Imports System.Xml.Serialization
Imports DriverManager

<XmlRoot("CMEthernetPort")> Public Class EthernetPort
    Inherits GeneralPort

#Region "Members"
    Private _properties As New DriverManager.EthernetProperties
#End Region

    Public Property Properties As DriverManager.EthernetProperties
        Get
            Return _properties
        End Get
        Set(ByVal value As DriverManager.EthernetProperties)
            If Not value Is Nothing Then
                ' Stores a clone so that later edits to the caller's object do not reach this
                ' port; Nothing is replaced with default properties.
                _properties = CType(value.Clone, DriverManager.EthernetProperties)
            Else
                _properties = New DriverManager.EthernetProperties
            End If
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        Me.PortAddress.GroupId = 5
    End Sub

End Class
