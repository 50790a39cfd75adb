Imports DriverManager
Imports System.Xml.Serialization

''' <summary>
''' XmlSerializer uses CMRs485Port as the root element name for this type.
''' </summary>
<XmlRoot("CMRs485Port")> Public Class Rs485Port
    Inherits SerPort

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "RS-485"
        End Get
    End Property

    Public Sub New()
        ' The base constructor runs first, so the GroupId set below replaces any value it
        ' assigned.
        MyBase.New()
        ' 3 is PortGroupId.RS485, which PortType maps to RS485.
        Me.PortAddress.GroupId = 3
    End Sub

End Class
