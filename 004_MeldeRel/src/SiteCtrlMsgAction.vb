''' <summary>
''' Holds the settings for a SiteCtrlMsg action: a port address, a query name (default "Alert"),
''' status and message text, and a flag for using a parsed response. Duplicate produces copies
''' through the copy constructor. That constructor assigns the strings and the flag directly but
''' stores a clone of the port address rather than the source's reference.
''' </summary>
Public Class SiteCtrlMsgAction
    Inherits BasicAction

    Protected _portAddress As PortsInfo.PortAddress = New PortsInfo.PortAddress
    Protected _queryName As String = "Alert"
    Protected _status As String = String.Empty
    Protected _message As String = String.Empty
    Protected _useParsedResponse As Boolean = False

    Public Sub New()
        MyBase.New()
        Type = ActionType.SiteCtrlMsg
    End Sub

    Public Sub New(ByVal other As SiteCtrlMsgAction)
        MyBase.New(other)

        ' A Nothing source skips every assignment below, so the fields keep their initial values.
        If other Is Nothing Then Exit Sub

        Type = ActionType.SiteCtrlMsg
        Status = other.Status
        Message = other.Message
        ' Clone returns Object, so CType casts it back to PortAddress before storing it.
        PortAddress = CType(other.PortAddress.Clone(), PortsInfo.PortAddress)
        QueryName = other.QueryName
        UseParsedResponse = other.UseParsedResponse
    End Sub

    Public Overrides Function Duplicate() As BasicAction
        Return New SiteCtrlMsgAction(Me)
    End Function

    Public Property UseParsedResponse() As Boolean
        Get
            Return _useParsedResponse
        End Get
        Set(ByVal value As Boolean)
            _useParsedResponse = value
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
            ' Storing a fresh PortAddress in place of Nothing keeps the copy constructor's Clone
            ' call from receiving Nothing.
            If value Is Nothing Then
                _portAddress = New PortsInfo.PortAddress
            Else
                _portAddress = value
            End If
        End Set
    End Property

    Public Property Status() As String
        Get
            Return _status
        End Get
        Set(ByVal value As String)
            _status = value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return _message
        End Get
        Set(ByVal value As String)
            _message = value
        End Set
    End Property
End Class
