' Base of the port classes. It holds the port's address, driver tree node and display fields,
' derives the port kind from the address group, and formats the port label. Subclasses write the
' group id in their constructors and override Name, and PortType and ToString then read both.
Option Strict On

Imports System.Xml.Serialization
Imports DriverManager

<XmlRoot("CMPort")> Public Class GeneralPort

#Region "Members"
    Private _name As String = String.Empty
    Private _deviceName As String = String.Empty

    Private _description As String = String.Empty
    Private _type As String = String.Empty
    Private _driverTreeNode As New DriverManager.DriverTreeNode
    Private _portAddress As New PortAddress
    Private _kdrFileName As String = String.Empty
    Private _mainDisplay As Boolean = False
#End Region

    ''' <summary>
    ''' The base value is the empty _name; subclasses override this with a fixed label, which
    ''' ToString places after the machine prefix.
    ''' </summary>
    Public Overridable ReadOnly Property Name As String
        Get
            Return _name
        End Get
    End Property

    Public Property MainDisplay As Boolean
        Get
            Return _mainDisplay
        End Get
        Set(value As Boolean)
            _mainDisplay = value
        End Set
    End Property

    Public Property DriverTreeNode() As DriverManager.DriverTreeNode
        Get
            Return _driverTreeNode
        End Get
        Set(ByVal value As DriverManager.DriverTreeNode)
            _driverTreeNode = value
        End Set
    End Property

#Region "Properties"
    Public Property DeviceName As String
        Get
            Return _deviceName
        End Get
        Set(ByVal value As String)
            _deviceName = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property Type As String
        Get
            Return _type
        End Get
        Set(ByVal value As String)
            _type = value
        End Set
    End Property

    Public Property PortAddress As PortsInfo.PortAddress
        Get
            Return _portAddress
        End Get
        Set(ByVal value As PortsInfo.PortAddress)
            If Not value Is Nothing Then
                ' Keeps a clone, so the port owns its address. Nothing resets it to an address
                ' with every part at -1.
                _portAddress = CType(value.Clone, PortsInfo.PortAddress)
            Else
                _portAddress = New PortAddress
            End If
        End Set
    End Property
    ''' <summary>
    ''' Maps the integer group id to a PortType by comparing it with PortGroupId, so GroupId 5
    ''' returns Ethernet. Any other value, including the default -1, gives Unknown.
    ''' </summary>
    ReadOnly Property PortType As PortsInfo.PortType
        Get
            If PortAddress.GroupId = PortGroupId.RS232 Then Return PortsInfo.PortType.RS232
            If PortAddress.GroupId = PortGroupId.RS485 Then Return PortsInfo.PortType.RS485
            If PortAddress.GroupId = PortGroupId.IR Then Return PortsInfo.PortType.IR
            If PortAddress.GroupId = PortGroupId.Relay Then Return PortsInfo.PortType.Relay
            If PortAddress.GroupId = PortGroupId.Ethernet Then Return PortsInfo.PortType.Ethernet
            If PortAddress.GroupId = PortGroupId.ADIO Then Return PortsInfo.PortType.ADIO
            Return PortsInfo.PortType.Unknown
        End Get
    End Property

#End Region

#Region "Constructors ++"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies only the address (as a clone), Description and DriverTreeNode, the last by reference;
    ''' DeviceName, Type and MainDisplay keep their defaults. A Nothing argument leaves a default
    ''' port.
    ''' </summary>
    Public Sub New(ByVal other As GeneralPort)
        If other Is Nothing Then Exit Sub
        If (other.PortAddress Is Nothing) = False Then Me.PortAddress = CType(other.PortAddress.Clone, PortAddress)
        Me.Description = other.Description
        Me.DriverTreeNode = other.DriverTreeNode
    End Sub

#End Region

    Public Overrides Function ToString() As String
        Return Me.ToString(False)
    End Function
    Public Overloads Function ToString(ByVal defaultDescription As Boolean) As String
        If defaultDescription Then
            ' The default form uses the short machine prefix and the numeric id: MachineId 2, Name
            ' "IR" and Id 3 give "[2] IR.3".
            Return GetMachineIdString(Me.PortAddress.MachineId) + Me.Name + "." & PortAddress.Id & ""
        End If
        ' IIf returns Object, hence the CStr. A non-empty Type replaces the numeric id, so
        ' DeviceName "Hall" with Type "Left" gives "[2-Hall] IR.Left".
        Dim id As String = CStr(IIf(String.IsNullOrEmpty(Me.Type), PortAddress.Id.ToString, Me.Type))
        Return GetMachineIdString(Me.PortAddress.MachineId, True) + Me.Name + "." + id
    End Function

    Private Function GetMachineIdString(ByVal id As Integer, Optional ByVal cmName As Boolean = False) As String
        ' A negative machine id, such as the -1 of a new address, yields no prefix, so the label
        ' becomes for example "IR.3".
        If id < 0 Then Return String.Empty
        If cmName = True Then
            If id = 1 Then
                Return "[" & id & "-" + _deviceName + "] "
            End If
            Return "[" & id & "-" + _deviceName + "] "
        Else
            Return "[" & id & "]" & " "
        End If
    End Function

End Class
