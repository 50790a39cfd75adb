' An IR port is a GeneralPort in group 1 (PortGroupId.IR), labelled "IR", that owns its own
' IrProperties.
Imports System.Xml.Serialization

<XmlRoot("CMIrPort")> Public Class IrPort
    Inherits GeneralPort

#Region "Members"
    Private _properties As New IrProperties
#End Region

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "IR"
        End Get
    End Property

    Public Property Properties() As IrProperties
        Get
            Return _properties
        End Get
        Set(ByVal value As IrProperties)
            If Not value Is Nothing Then
                ' Stores a clone so the caller's object stays separate; Nothing resets the port to
                ' default carrier settings.
                _properties = CType(value.Clone, IrProperties)
            Else
                _properties = New IrProperties
            End If
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        Me.PortAddress.GroupId = 1
    End Sub
End Class
