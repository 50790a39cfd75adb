''' <summary>
''' Describes a command to send through a port: the target PortAddress and the driver identity
''' (manufacturer, model, revision, device type). It also holds the chosen driver command as group,
''' action, name and raw bytes, plus a free serial string, a command-table position and relay
''' settings. The copy constructor and Duplicate copy each of these onto a new Port action, and the
''' Equals overload compares only the address, the command name and the driver's manufacturer, model
''' and revision. The fields are Protected, so derived classes can write them without the setters,
''' including the Nothing guard on PortAddress.
''' </summary>
Public Class PortAction
    Inherits BasicAction
    ''' <summary>
    ''' Initialised with an instance, and the PortAddress setter swaps Nothing for a new one, so the
    ''' property does not return Nothing when it is set through the setter; the copy constructor and
    ''' Equals rely on that when they call methods on it.
    ''' </summary>
    Protected _portAddress As New PortsInfo.PortAddress()
    Protected _serialCommandString As String = String.Empty
    Protected _queryName As String = String.Empty
    Protected _driverDeviceType As String = String.Empty
    Protected _driverManufacturer As String = String.Empty
    Protected _driverModel As String = String.Empty
    Protected _driverRevision As String = String.Empty
    Protected _DriversCommandGroup As String = String.Empty
    Protected _DriversCommandAction As String = String.Empty
    Protected _DriversCommandName As String = String.Empty
    Protected _DriversCommandBytes() As Byte = Nothing
    ''' <summary>
    ''' True by default; it is copied with the rest but is not part of Equals.
    ''' </summary>
    Protected _usingDefaultDriver As Boolean = True
    Protected _driverCommandAlias As String = String.Empty
    Protected _commandTableName As String = String.Empty
    Protected _commandTableIndex As Integer = 0
    Protected _commandTableLevel As Integer = 0
    Protected _ledsTableDevice As Integer = -1
    Protected _relayPulseDuration As UInteger = 500
    ''' <summary>
    ''' Defaults to the On_ member of ActionParts.RelayCommand, and RelayPulseDuration starts at
    ''' 500; the copy constructor carries both over unchanged.
    ''' </summary>
    Protected _relayCommandType As ActionParts.RelayCommand = ActionParts.RelayCommand.On_

    Public Sub New()
        MyBase.New()
        Me.Type = ActionType.Port
    End Sub
    Public Sub New(other As PortAction)
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Port
        Me.DriversCommandAction = other.DriversCommandAction
        Me.DriversCommandName = other.DriversCommandName
        Me.DriversCommandGroup = other.DriversCommandGroup
        Me.DriversCommandBytes = other.DriversCommandBytes
        Me.DriverManufacturer = other.DriverManufacturer
        Me.DriverDeviceType = other.DriverDeviceType
        Me.DriverModel = other.DriverModel
        Me.DriverRevision = other.DriverRevision
        ' PortAddress goes through Clone and a CType back to PortAddress, while the other members
        ' are assigned directly from the source.
        Me.PortAddress = CType(other.PortAddress.Clone(), PortsInfo.PortAddress)
        Me.RelayCommand = other.RelayCommand
        Me.RelayPulseDuration = other.RelayPulseDuration
        Me.SerialCommandString = other.SerialCommandString
        Me.DriverCommandAlias = other.DriverCommandAlias
        Me.CommandTableIndex = other.CommandTableIndex
        Me.CommandTableName = other.CommandTableName
        Me.CommandTableLevel = other.CommandTableLevel
        Me.LedsTableDevice = other.LedsTableDevice
        Me.QueryName = other.QueryName
        Me.UsingDefaultDriver = other.UsingDefaultDriver
    End Sub
    ''' <summary>
    ''' Returns True only when the port address, the command name and the driver's manufacturer,
    ''' revision and model all match. Other settings, such as the serial string, command table,
    ''' relay settings, device type and command group, are ignored, and AndAlso stops at the first
    ''' mismatch. String.Equals compares ordinally and case-sensitively, so "abc" and "ABC" differ.
    ''' portact must not be Nothing, and this instance's compared strings must not be Nothing,
    ''' because their Equals is called as an instance method. It is Overloads, not Overrides, so
    ''' Object.Equals(Object) and default-comparer lookups in collections do not use it.
    ''' </summary>
    Public Overloads Function Equals(portact As PortAction) As Boolean
        If Me.PortAddress.Equals(portact.PortAddress) AndAlso _
           Me.DriversCommandName.Equals(portact.DriversCommandName) AndAlso _
           Me.DriverManufacturer.Equals(portact.DriverManufacturer) AndAlso _
           Me.DriverRevision.Equals(portact.DriverRevision) AndAlso _
           Me.DriverModel.Equals(portact.DriverModel) Then
            Return True
        End If
        Return False
    End Function
    Public Overrides Function Duplicate() As BasicAction
        Return New PortAction(Me)
    End Function
#Region "Properties"

    Public Property QueryName() As String
        Get
            Return _queryName
        End Get
        Set(value As String)
            _queryName = value
        End Set
    End Property

    Public Property DriversCommandBytes() As Byte()
        Get
            Return _DriversCommandBytes
        End Get
        Set(ByVal value As Byte())
            _DriversCommandBytes = value
        End Set
    End Property
    Public Property PortAddress() As PortsInfo.PortAddress
        Get
            Return _portAddress
        End Get
        Set(ByVal value As PortsInfo.PortAddress)
            ' Nothing is replaced with a fresh PortAddress, so callers can call methods on the
            ' property without a null check.
            If value Is Nothing Then
                _portAddress = New PortsInfo.PortAddress()
            Else
                _portAddress = value
            End If
        End Set
    End Property
    Public Property SerialCommandString() As String
        Get
            Return _serialCommandString
        End Get
        Set(ByVal value As String)
            _serialCommandString = value
        End Set
    End Property
    Public Property CommandTableName() As String
        Get
            Return _commandTableName
        End Get
        Set(ByVal value As String)
            _commandTableName = value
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

    Public Property CommandTableIndex() As Integer
        Get
            Return _commandTableIndex
        End Get
        Set(ByVal value As Integer)
            _commandTableIndex = value
        End Set
    End Property

    Public Property CommandTableLevel() As Integer
        Get
            Return _commandTableLevel
        End Get
        Set(ByVal value As Integer)
            _commandTableLevel = value
        End Set
    End Property
    Public Property DriverCommandAlias() As String
        Get
            Return _driverCommandAlias
        End Get
        Set(ByVal value As String)
            _driverCommandAlias = value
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
    Public Property DriversCommandGroup() As String
        Get
            Return _DriversCommandGroup
        End Get
        Set(ByVal value As String)
            _DriversCommandGroup = value
        End Set
    End Property
    Public Property DriversCommandAction() As String
        Get
            Return _DriversCommandAction
        End Get
        Set(ByVal value As String)
            _DriversCommandAction = value
        End Set
    End Property
    Public Property DriversCommandName() As String
        Get
            Return _DriversCommandName
        End Get
        Set(ByVal value As String)
            _DriversCommandName = value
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

    Public Property RelayCommand() As ActionParts.RelayCommand
        Get
            Return _relayCommandType
        End Get
        Set(value As ActionParts.RelayCommand)
            _relayCommandType = value
        End Set
    End Property

    Public Property RelayPulseDuration() As UInteger
        Get
            Return _relayPulseDuration
        End Get
        Set(value As UInteger)
            _relayPulseDuration = value
        End Set
    End Property

#End Region
End Class
