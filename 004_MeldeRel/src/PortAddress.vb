' Identifies a port by three integers (machine, group and id) and gives it value semantics. Each
' part defaults to -1 until it is set through the properties or the three-argument constructor.
' Equals matches two instances only when all three parts agree, Clone builds an independent copy,
' and ToString prints the parts from machine down to id.
Imports Toolbar.toolbar
Imports System.Xml.Serialization
#Region "Port Address"
Public Class PortAddress
    Implements System.ICloneable

#Region "Variables Declaration"
Private _id As Integer = -1
Private _groupId As Integer = -1
Private _machineId As Integer = -1
#End Region

#Region "Properties"
    Public Property Id() As Integer
        Get
            Return Me._id
        End Get
        Set(ByVal value As Integer)
            Me._id = value
        End Set
    End Property
    Public Property GroupId() As Integer
        Get
            Return Me._groupId
        End Get
        Set(ByVal value As Integer)
            Me._groupId = value
        End Set
    End Property
    Public Property MachineId() As Integer
        Get
            Return Me._machineId
        End Get
        Set(ByVal value As Integer)
            Me._machineId = value

        End Set
    End Property
#End Region

    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim ret As PortAddress = New PortAddress()
        ' All three fields are Integers, so this field-by-field copy fully separates the clone
        ' from the original.
        ret.Id = Me.Id
        ret.GroupId = Me.GroupId
        ret.MachineId = Me.MachineId
        Return ret
    End Function

    Public Overrides Function Equals(ByVal o As Object) As Boolean
        If o Is Nothing Then
            Return False
        End If

        ' TypeOf also accepts classes derived from PortAddress, so such an object can compare
        ' equal to a base instance with the same three values.
        If ((TypeOf (o) Is PortAddress) = False) Then
            Return False
        End If

        Dim other As PortAddress = CType(o, PortAddress)


        ' The plain And evaluates all three comparisons, and the result is true only when every
        ' part matches, so (1,2,3) and (1,2,4) are not equal.
        If ((other.MachineId = Me.MachineId) And (other.GroupId = Me.GroupId) And (other.Id = Me.Id)) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Overrides Function ToString() As String
        ' The order is machine, group, id, so New(3, 1, 7) prints "3:1:7" and a default instance
        ' prints "-1:-1:-1".
        Return Me.MachineId & ":" & Me.GroupId & ":" & Me.Id
    End Function
#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The parameters come in the same order as ToString prints them (machine, group, id), which is
    ''' the reverse of the field declarations.
    ''' </summary>
    Public Sub New(ByVal machineId As Integer, ByVal groupId As Integer, ByVal id As Integer)
        Me.MachineId = machineId
        Me.GroupId = groupId
        Me.Id = id

    End Sub

#End Region


End Class
#End Region
