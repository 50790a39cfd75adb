' Shared port addressing types. PortGroupId holds the numeric group ids that port constructors
' write into PortAddress.GroupId, and PortType holds what GeneralPort.PortType maps those ids to.
' PortAddress identifies a port by machine, group and index and compares by value. Because this is
' a module, its members are reachable without the PortsInfo prefix.
Imports System.Xml.Serialization
Imports DriverManager

''' <summary>
''' Each control module use ports.
''' </summary>
''' <remarks></remarks>
Public Module PortsInfo
    Public Enum PortGroupId
        None = 0
        IR = 1
        RS232 = 2
        RS485 = 3
        Relay = 4
        Ethernet = 5
        ADIO = 6
    End Enum
    ''' <summary>
    ''' Numerically these members match PortGroupId, with Unknown at 0 where PortGroupId has None,
    ''' but GeneralPort maps them through explicit comparisons.
    ''' </summary>
    Public Enum PortType
        Unknown
        IR
        RS232
        RS485
        Relay
        Ethernet
        ADIO
    End Enum
    Public Class PortAddress
        Inherits Object
        Implements ICloneable
#Region "Members"
        ''' <summary>
        ''' -1 marks an unset part; GeneralPort omits the machine prefix while MachineId is
        ''' negative.
        ''' </summary>
        Private _Id As Integer = -1
        Private _groupId As Integer = -1
        Private _machineId As Integer = -1
#End Region
        Sub New()

        End Sub

        Sub New(ByVal machineId As Integer, ByVal groupId As Integer, ByVal id As Integer)
            Me.MachineId = machineId
            Me.GroupId = groupId
            Me.Id = id
        End Sub
        Public Property Id As Integer
            Get
                Return _id
            End Get
            Set(ByVal value As Integer)
                _id = value
            End Set
        End Property
        Public Property GroupId As Integer
            Get
                Return _groupId
            End Get
            Set(ByVal value As Integer)
                _groupId = value
            End Set
        End Property
        Public Property MachineId As Integer
            Get
                Return Me._machineId
            End Get
            Set(ByVal value As Integer)
                Me._machineId = value
            End Set
        End Property

#Region "methods"
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim port As New PortAddress
            port.Id = Me.Id
            port.GroupId = Me.GroupId
            port.MachineId = Me.MachineId
            Return port
        End Function
        ''' <summary>
        ''' Returns True only when the argument is a PortAddress and all three parts match.
        ''' MasterController relies on this to find the port that a monitor trigger refers to.
        ''' </summary>
        Public Overrides Function Equals(ByVal o As Object) As Boolean
            If o Is Nothing Then Return False
            If Not (TypeOf (o) Is PortAddress) Then Return False
            Dim other As PortAddress = CType(o, PortAddress)
            If other.MachineId = Me.MachineId And other.GroupId = Me.GroupId And other.Id = Me.Id Then Return True
            Return False
        End Function

        Public Overrides Function ToString() As String
            ' For example, machine 2, group 1 and id 3 give "2:1:3".
            Return Me.MachineId & ":" & Me.GroupId & ":" & Me.Id
        End Function
#End Region
    End Class
End Module
