''' <summary>
''' Describes a driver command table used on a port: the PortAddress, the driver identity
''' (manufacturer, model, revision, device type), the table name, a list of DriverManager commands,
''' an Up flag and an LEDs table device. The copy constructor and Duplicate copy each of these onto
''' a new Table action. The fields are Protected, so subclasses can bypass the setters.
''' </summary>
Public Class TableAction
    Inherits BasicAction
    Protected _portAddress As New PortsInfo.PortAddress()
    Protected _driverDeviceType As String = String.Empty
    Protected _driverManufacturer As String = String.Empty
    Protected _driverModel As String = String.Empty
    Protected _driverRevision As String = String.Empty
    Protected _driversTableName As String = String.Empty
    Protected _usingDefaultDriver As Boolean = True
    ''' <summary>
    ''' Starts as an empty list; the CommandList setter stores whatever it is given, without the
    ''' Nothing check that PortAddress has.
    ''' </summary>
    Protected _commandList As New List(Of DriverManager.Command)
    Protected _up As Boolean = True
    ''' <summary>
    ''' Defaults to -1, the same starting value as PortAction.LedsTableDevice.
    ''' </summary>
    Protected _ledsTableDevice As Integer = -1
    Public Sub New()
        MyBase.new()
        Me.Type = ActionType.Table
    End Sub
    Public Sub New(other As TableAction)
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Table
        Me.DriversTableName = other.DriversTableName
        Me.DriverManufacturer = other.DriverManufacturer
        Me.DriverDeviceType = other.DriverDeviceType
        Me.DriverModel = other.DriverModel
        Me.DriverRevision = other.DriverRevision
        ' The port address is duplicated through Clone, but CommandList is assigned by reference,
        ' so the new action and the source hold the same list object and a command added to one
        ' appears in the other.
        Me.PortAddress = CType(other.PortAddress.Clone(), PortsInfo.PortAddress)
        Me.CommandList = other.CommandList
        Me.Up = other.Up
        Me.LedsTableDevice = other.LedsTableDevice
        Me.UsingDefaultDriver = other.UsingDefaultDriver
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New TableAction(Me)
    End Function
#Region "Properties"
    Public Property CommandList() As List(Of DriverManager.Command)
        Get
            Return _commandList
        End Get
        Set(ByVal value As List(Of DriverManager.Command))
            _commandList = value
        End Set
    End Property
    Public Property LedsTableDevice() As Integer
        Get
            Return _ledsTableDevice
        End Get
        Set(ByVal value As Integer)
            _ledsTableDevice = value
        End Set
    End Property
    Public Property PortAddress() As PortsInfo.PortAddress
        Get
            Return _portAddress
        End Get
        Set(ByVal value As PortsInfo.PortAddress)
            ' Nothing is swapped for a new PortAddress, which is why the copy constructor can call
            ' Clone on the source's address without checking.
            If value Is Nothing Then
                _portAddress = New PortsInfo.PortAddress()
            Else
                _portAddress = value
            End If
        End Set
    End Property
    Public Property DriverManufacturer() As String
        Get
            Return _driverManufacturer
        End Get
        Set(ByVal value As String)
            _driverManufacturer = value
        End Set
    End Property
    Public Property DriverDeviceType() As String
        Get
            Return _driverDeviceType
        End Get
        Set(ByVal value As String)
            _driverDeviceType = value
        End Set
    End Property
    Public Property DriverModel() As String
        Get
            Return _driverModel
        End Get
        Set(ByVal value As String)
            _driverModel = value
        End Set
    End Property
    Public Property DriverRevision() As String
        Get
            Return _driverRevision
        End Get
        Set(ByVal value As String)
            _driverRevision = value
        End Set
    End Property

    Public Property DriversTableName() As String
        Get
            Return _driversTableName
        End Get
        Set(ByVal value As String)
            _driversTableName = value
        End Set
    End Property
    Public Property UsingDefaultDriver() As Boolean
        Get
            Return _usingDefaultDriver
        End Get
        Set(ByVal value As Boolean)
            _usingDefaultDriver = value
        End Set
    End Property
    ''' <summary>
    ''' True by default and copied as it is; nothing in this class reads it.
    ''' </summary>
    Public Property Up() As Boolean
        Get
            Return _up
        End Get
        Set(value As Boolean)
            _up = value
        End Set
    End Property

#End Region
End Class
