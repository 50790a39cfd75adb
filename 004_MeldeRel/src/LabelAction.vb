''' <summary>
''' Describes what an LCD label should show: which label (GroupLabelLcd), the text, whether it shows
''' text, date/time or nothing (LblActionType), and a DateTimeSettings integer. The copy constructor
''' and Duplicate copy all four onto a new instance tagged as LCD.
''' </summary>
Public Class LabelAction
    Inherits BasicAction
    ''' <summary>
    ''' Starts as Nothing; KeypadAction.AddLCDAction reads DeviceId and Index from it, so it must be
    ''' set before the action is added there.
    ''' </summary>
    Private _groupLabel As GroupLabelLcd = Nothing
    Private _groupLabelText As String = String.Empty
    Private _labelActiontype As LabelActionType = LabelActionType.Text
    Private _dateTimeSettings As Integer = 1

    Public Property DateTimeSettings() As Integer
        Get
            Return _dateTimeSettings
        End Get
        Set(value As Integer)
            _dateTimeSettings = value
        End Set
    End Property

    Public Property LblActionType() As LabelActionType
        Get
            Return _labelActiontype
        End Get
        Set(ByVal value As LabelActionType)
            _labelActiontype = value
        End Set
    End Property
    Public Property GroupLabelLcd() As GroupLabelLcd
        Get
            Return _groupLabel
        End Get
        Set(ByVal value As GroupLabelLcd)
            _groupLabel = value
        End Set
    End Property
    Public Property GroupLabelText() As String
        Get
            Return _groupLabelText
        End Get
        Set(ByVal value As String)
            _groupLabelText = value
        End Set
    End Property
    ''' <summary>
    ''' Values are fixed explicitly at 0, 1 and 2, so the stored integer stays the same if members
    ''' are reordered.
    ''' </summary>
    Enum LabelActionType As Integer
        Text = 0
        DateTime = 1
        Blank = 2
    End Enum
    
    Public Sub New()
        MyBase.new()
        Me.Type = ActionType.LCD
    End Sub

    Public Sub New(other As LabelAction)
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.LCD
        Me.GroupLabelLcd = other.GroupLabelLcd
        Me.GroupLabelText = other.GroupLabelText
        Me.LblActionType = other.LblActionType
        Me.DateTimeSettings = other.DateTimeSettings
    End Sub

    Public Overrides Function Duplicate() As BasicAction
        Return New LabelAction(Me)
    End Function
End Class
