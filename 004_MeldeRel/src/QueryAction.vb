''' <summary>
''' Describes a query sent to a device on a port: the PortAddress, the query name, the driver's
''' manufacturer, model and revision, and an IsOn flag. The copy constructor and Duplicate copy
''' these onto a new Query action, passing the port address through its Clone method. The fields are
''' Protected, so subclasses can set them without going through the property setters.
''' </summary>
Public Class QueryAction
    Inherits BasicAction
    Protected _isOn As Boolean = False
    ''' <summary>
    ''' Starts with an instance, and the PortAddress setter replaces Nothing with a new one, so the
    ''' copy constructor can call Clone on the source's address without a null check.
    ''' </summary>
    Protected _portAddress As New PortsInfo.PortAddress()
    Protected _queryName As String = String.Empty
    Protected _driverManufacturer As String = String.Empty
    Protected _driverModel As String = String.Empty
    Protected _driverRevision As String = String.Empty
    Public Sub New()
        MyBase.New()
        Me.Type = ActionType.Query
    End Sub
    Public Sub New(other As QueryAction)
        ' When other is Nothing only the base copy runs, and the fields keep their initial values,
        ' including a fresh PortAddress.
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Query
        Me.DriverManufacturer = other.DriverManufacturer
        Me.DriverModel = other.DriverModel
        Me.DriverRevision = other.DriverRevision
        Me.PortAddress = CType(other.PortAddress.Clone(), PortsInfo.PortAddress)
        Me.QueryName = other.QueryName
        Me.IsOn = other.IsOn
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New QueryAction(Me)
    End Function

#Region "Properties"
    Public Property IsOn() As Boolean
        Get
            Return _isOn
        End Get
        Set(ByVal value As Boolean)
            _isOn = value
        End Set
    End Property
    Public Property QueryName() As String
        Get
            Return _queryName
        End Get
        Set(ByVal value As String)
            _queryName = value
        End Set
    End Property
    Public Property PortAddress() As PortsInfo.PortAddress
        Get
            Return _portAddress
        End Get
        Set(ByVal value As PortsInfo.PortAddress)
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

#End Region
End Class
