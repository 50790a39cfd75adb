Imports DriverManager
Imports System.Xml.Serialization

''' <summary>
''' XmlSerializer uses CMRs232Port as the root element name for this type.
''' </summary>
<XmlRoot("CMRs232Port")> Public Class Rs232Port
    Inherits SerPort

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "RS-232"
        End Get
    End Property

    Public Sub New()
        ' The base constructor runs first, so the GroupId set below replaces any value it
        ' assigned.
        MyBase.New()
        ' 2 is PortGroupId.RS232, which PortType maps to RS232.
        Me.PortAddress.GroupId = 2
    End Sub
End Class
