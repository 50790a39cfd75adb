''' <summary>
''' Holds an action's description, type, toggle number and state number. GetAction picks a concrete
''' action class from an ActionType, and Duplicate clones an action through the copy constructor.
''' ToString shows the description.
''' </summary>
Public Class BasicAction
    ''' <summary>
    ''' Toggle and state numbers start at 1 until they are set or copied.
    ''' </summary>
    Protected _toggleNumber As Integer = 1
    Protected _stateNumber As Integer = 1
    Protected _type As ActionType
    Protected _description As String = String.Empty

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Reads no instance fields, but as an instance method it needs an existing BasicAction to call
    ''' it. Any ActionType without its own case yields a plain BasicAction.
    ''' </summary>
    Public Function GetAction(ByVal type As ActionType) As BasicAction
        Select Case type
            Case ActionType.Button
                Return New ButtonAction
            Case ActionType.LCD
                Return New LabelAction
            Case ActionType.Port
                Return New PortAction
            Case Else
                Return New BasicAction
        End Select
    End Function

    Public Sub New(ByVal other As BasicAction)
        ' A Nothing source keeps the defaults: an empty description and toggle and state numbers
        ' of 1.
        If other Is Nothing Then Return
        Description = other.Description
        Type = other.Type
        ToggleNumber = other.ToggleNumber
        StateNumber = other.StateNumber
    End Sub

    ''' <summary>
    ''' Copies the same four property values through the copy constructor. Because it is
    ''' Overridable, a subclass may return its own type instead.
    ''' </summary>
    Public Overridable Function Duplicate() As BasicAction
        Return New BasicAction(Me)
    End Function

#End Region

#Region "Public Properties"
    Public Property Type() As ActionType
        Get
            Return _type
        End Get

        Set(ByVal Value As ActionType)
            _type = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _description
        End Get

        Set(ByVal Value As String)
            _description = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return _description
    End Function

    Public Property ToggleNumber() As Integer
        Get
            Return _toggleNumber
        End Get
        Set(ByVal value As Integer)
            _toggleNumber = value
        End Set
    End Property

    Public Property StateNumber() As Integer
        Get
            Return _stateNumber
        End Get
        Set(ByVal value As Integer)
            _stateNumber = value
        End Set
    End Property
#End Region

End Class
