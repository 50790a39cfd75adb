''' <summary>
''' Groups the devices of one named vendor, built from DriverFile records the way Device groups
''' revisions. The first record creates the vendor. AddDevice sends each later record to the device
''' with the same name, ignoring case, or creates that device. GetDevices sorts by name, and
''' HasCommandsOfType asks each device in turn.
''' </summary>
Public Class Vendor
    Implements IComparable
    Public Name As String
    Public Devices As List(Of Device)

    Public Sub New()
        Name = ""
        Devices = New List(Of Device)
    End Sub

    Public Sub New(ByVal Data As DriverFile)
        Name = Data.Vendor
        Devices = New List(Of Device)
        AddDevice(Data)
    End Sub

    ''' <summary>
    ''' The copy has its own list, but it holds the same Device objects as the original.
    ''' </summary>
    Public Function Clone() As Vendor
        Dim newobj As New Vendor
        newobj.Name = Name
        newobj.Devices.AddRange(Devices)
        Return newobj
    End Function

    ''' <summary>
    ''' Orders by Name with culture-aware, case-sensitive comparison; any non-Vendor argument throws
    ''' ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf (obj) Is Vendor Then
            Dim tv As Vendor = CType(obj, Vendor)
            Dim result As Integer
            result = Name.CompareTo(tv.Name)
            Return result
        End If

        Throw New ArgumentException("object is not a Vendor")
    End Function

    ''' <summary>
    ''' Shared by all Vendor instances; it must hold the device name right before the Find call that
    ''' uses SameDevice.
    ''' </summary>
    Private Shared TestName As String
    Public Function SameDevice(ByVal Dev As Device) As Boolean
        If TestName.ToLower() = Dev.GetName.ToLower() Then
            Return True
        End If
        Return False
    End Function
    Public Sub AddDevice(ByVal Data As DriverFile)
        ' A record without a device name is ignored, so none of its revisions or commands are
        ' stored.
        If Data.Device Is Nothing Then
            Return
        End If
        TestName = Data.Device
        Dim Dev As Device = Devices.Find(AddressOf SameDevice)
        If IsNothing(Dev) Then
            Devices.Add(New Device(Data))
        Else
            Dev.AddRevision(Data)
        End If
    End Sub

    Public Sub SetName(ByVal name As String)
        Me.Name = name
    End Sub

    Public Function GetName() As Object
        Return Name
    End Function

    ''' <summary>
    ''' The list is sorted in place by name and the live list is returned, not a copy.
    ''' </summary>
    Public Function GetDevices() As List(Of Device)
        Devices.Sort()
        Return Devices
    End Function

    Public Function HasCommandsOfType(ByVal typeIR As Boolean, ByVal typeSerial As Boolean) As Boolean
        For Each Dev As Device In Devices
            If Dev.HasCommandsOfType(typeIR, typeSerial) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
